' Lists assigned equipment and service items for one billed assignment whose Install_Date falls
' within an inclusive range and whose BilledHistoryGUID is NULL. ConfigureBuilder records the
' three parameter positions with placeholder values. LoadAll overwrites those values and reads
' every matching row.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.View.EquipmentServiceItemAssignedList

Namespace Helpers.DAOCore.Billing
	Public Class CmdOneTimeChargesNotBilled
		Inherits BaseManagedQuery(Of DTO.View.EquipmentServiceItemAssignedList.DTOBasic)

		Private m_posBilledAssnGuid As Integer
		Private m_posStartDate As Integer
		Private m_posEndDate As Integer

		Public Sub New()
			MyBase.New()
			Me.InitProperties()
		End Sub

		''' <summary>
		''' p_queryInfo is ignored; the instance is built from
		''' ArgsBaseDataCommand.NewWithDefaultManager instead.
		''' </summary>
		Public Sub New(ByVal p_queryInfo As ArgsBaseQueryInfo)
			Me.New(ArgsBaseDataCommand.NewWithDefaultManager)
		End Sub

		Public Sub New(ByVal e As ArgsBaseDataCommand)
			MyBase.New(e)
			Me.InitProperties()
		End Sub

		Public Sub New(ByVal cnx As IConnectionManager)
			Me.New(New ArgsBaseDataCommand With {.Connection = cnx})
		End Sub

		Public Sub New(ByVal manager As IDAOManager)
			Me.New(New ArgsBaseDataCommand With {.DAOManager = manager})
		End Sub

		Protected Overrides Sub InitProperties()
			MyBase.InitProperties()
			Me.InitCommand()
		End Sub

		Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
			sqlBuilder.AddSelectClause()
			sqlBuilder.AddFieldsForSelectClause(Me.QueryInfo.SelectClauseDefaultList)

			sqlBuilder.AddFromClause()
			sqlBuilder.AddRawSQLText(Me.TableOrViewName)

			sqlBuilder.AddWhereClause()
			Me.m_posBilledAssnGuid = sqlBuilder.AddSQLExpression("BilledAssignmentGUID", "=", System.Guid.Empty, System.Data.DbType.Guid).Value
			sqlBuilder.AddAndClause()
			' Both bounds are inclusive. When the start date is later than the end date, no row
			' can match.
			Me.m_posStartDate = sqlBuilder.AddSQLExpression("Install_Date", ">=", DateTime.Now, System.Data.DbType.Date).Value
			sqlBuilder.AddAndClause()
			Me.m_posEndDate = sqlBuilder.AddSQLExpression("Install_Date", "<=", DateTime.Now, System.Data.DbType.Date).Value
			sqlBuilder.AddAndClause()
			' Keeps only rows that have no BilledHistoryGUID.
			sqlBuilder.AddSQLNullExpression("BilledHistoryGUID", " IS ")
		End Sub

		''' <summary>
		''' Fills all three parameters through the indexes recorded in ConfigureBuilder, then reads
		''' the results. The reader is disposed when the Using block ends.
		''' </summary>
		Public Function LoadAll(ByVal billedAssnGuid As Guid, installStartDate As Date, installEndDate As Date) As IEnumerable(Of DTO.View.EquipmentServiceItemAssignedList.DTOBasic)
			Me.m_dbCommand.Parameters(Me.m_posBilledAssnGuid).Value = billedAssnGuid
			Me.m_dbCommand.Parameters(Me.m_posStartDate).Value = installStartDate
			Me.m_dbCommand.Parameters(Me.m_posEndDate).Value = installEndDate
			Using dataReader = Me.ExecuteReader
				Me.InitTransferHelper(dataReader)
				Return Me.TransferHelper.LoadAllRecords()
			End Using
		End Function
	End Class
End Namespace
