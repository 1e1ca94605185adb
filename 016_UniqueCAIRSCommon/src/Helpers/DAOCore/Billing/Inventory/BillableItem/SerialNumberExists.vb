Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Billing.Inventory.BillableItem

	''' -----------------------------------------------------------------------------
	''' Project		    : Unique.CAIRS
	''' Namespace		: Unique.CAIRS.Common.Helpers.DAOCore.Billing.Inventory.BillableItem
	''' Class		    : SerialNumberExists
	''' 
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' SerialNumberExists checks whether a record guid exists in tEquipmentServiceItem.
	''' </summary>
	''' <remarks></remarks>
	''' -----------------------------------------------------------------------------
	Public Class SerialNumberExists
		Inherits DAODataCommand.BaseSchemaCommand(Of EquipmentServiceItem)

#Region " Constructors "

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Initializes a new instance of the <see cref="SerialNumberExists" /> class.
		''' </summary>
		''' -----------------------------------------------------------------------------
		Public Sub New()
			' Each constructor ends with InitCommand, and Exists indexes m_dbCommand.Parameters,
			' so any new constructor must call it too.
			InitCommand()
		End Sub

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Initializes a new instance of the <see cref="SerialNumberExists" /> class.
		''' </summary>
		''' <param name="e">The argument object.</param>
		''' -----------------------------------------------------------------------------
		Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
			MyBase.New(e)
			InitCommand()
		End Sub

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Initializes a new instance of the <see cref="SerialNumberExists" /> class.
		''' </summary>
		''' <param name="p_daoHelper">The DAO helper.</param>
		''' -----------------------------------------------------------------------------
		Public Sub New(ByVal p_daoHelper As IDAOManager)
			MyBase.New(p_daoHelper)
			InitCommand()
		End Sub

		''' -----------------------------------------------------------------------------
		''' <summary>
		''' Initializes a new instance of the <see cref="SerialNumberExists" /> class.
		''' </summary>
		''' <param name="p_cnx">The CNX.</param>
		''' -----------------------------------------------------------------------------
		Public Sub New(ByVal p_cnx As IConnectionManager)
			MyBase.New(p_cnx)
			InitCommand()
		End Sub

#End Region

#Region " Overrides "

		''' <summary>
		''' Configures the builder.
		''' </summary>
		''' <param name="sqlBuilder">The SQL builder.</param>
		Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

			' Builds SELECT GUID FROM the table WHERE GUID = parameter 0. Guid.Empty is only the
			' build-time value; Exists writes the real guid before each run, so one instance can
			' check many records.
			sqlBuilder.AddSelectClause()
			sqlBuilder.AddRawSQLText(Sch.Fn(EquipmentServiceItem.Fields.GUID))
			sqlBuilder.AddFromClause()
			sqlBuilder.AddRawSQLText(Sch.TableName)
			sqlBuilder.AddWhereClause()
			sqlBuilder.AddSQLExpression(Sch.Fn(EquipmentServiceItem.Fields.GUID), "=", Guid.Empty, DbType.Guid)

		End Sub

#End Region

#Region " Public Methods "

		''' <summary>
		''' check if the record exists in tEquipmentServiceItem
		''' </summary>
		''' <param name="recordGuid"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Exists(recordGuid As Guid) As Boolean

			' Parameter 0 is the only parameter, the one from the where clause.
			m_dbCommand.Parameters(0).Value = recordGuid
			Dim oResult As Object = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)
			' A match returns the row's GUID, which equals recordGuid, so the result is Nothing
			' only when no row has that key.
			Return oResult IsNot Nothing

		End Function

#End Region

	End Class

End Namespace
