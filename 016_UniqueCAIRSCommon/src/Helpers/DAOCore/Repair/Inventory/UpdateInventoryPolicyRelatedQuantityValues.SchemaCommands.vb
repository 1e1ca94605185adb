' Holds the private query and update commands nested in the inventory repair class, which walk
' from an inventory policy down to equipment items and set their available totals. The filters
' line up with the column each earlier query returns: service type GUIDs by policy, service cost
' GUIDs by type, item GUIDs by cost, assigned-item delete dates by item, and finally an UPDATE of
' an item's Total_Quantity_Available. Every command lays out its SQL in ConfigureBuilder and
' records where each parameter landed in a position field. Each call then only rebinds those
' parameters before running the command.
Imports System.Data.Common

Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Repair.Inventory
	Partial Public Class UpdateInventoryPolicyRelatedQuantityValues
		Implements IDatabaseRepair


#Region "Private subclasses"

		''' <summary>
		''' "Typed" class to return cost type guids by policy type.
		''' </summary>
		Private Class GetBillableCostTypeGUIDListByInventoryPolicy
			Inherits BaseSchemaCommand(Of EquipmentServiceType)

#Region "Constructors"

			''' <summary>
			''' Each constructor overload calls InitCommand right after the base constructor; keep
			''' that pairing in any new overload, since LoadList relies on m_dbCommand and the
			''' position field being ready.
			''' </summary>
			Public Sub New()
				MyBase.New()
				InitCommand()
			End Sub

			Public Sub New(ByVal e As ArgsBaseDataCommand)
				MyBase.New(e)
				InitCommand()
			End Sub

			Public Sub New(ByVal manager As IDAOManager)
				MyBase.New(manager)
				InitCommand()
			End Sub

			Public Sub New(ByVal cnx As IConnectionManager)
				MyBase.New(cnx)
				InitCommand()
			End Sub

#End Region

			Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
				sqlBuilder.AddSelectClause()
				sqlBuilder.AddRawSQLText(Sch.Fn(EquipmentServiceType.Fields.GUID))

				sqlBuilder.AddFromClause()
				sqlBuilder.AddRawSQLText(Sch.TableName)

				sqlBuilder.AddWhereClause()
				' AddSQLExpression returns the index of the parameter it adds; the Nothing value
				' is only a starting value, as LoadList writes the real byte through that index
				' before each execution.
				m_posInventoryPolicy = sqlBuilder.AddSQLExpression(Sch.Fn(EquipmentServiceType.Fields.Inventory_Policy), "=", Nothing, DbType.Byte)

			End Sub

			''' <summary>
			''' Returns one GUID per matching service type in reader order, or an empty list when no
			''' type has this policy.
			''' </summary>
			Public Function LoadList(ByVal inventoryPolicy As EquipmentServiceType.InventoryPolicy) As List(Of System.Guid)

				' CByte turns the enum into the Byte parameter; any policy value outside 0 to 255
				' raises an OverflowException here.
				m_dbCommand.Parameters(m_posInventoryPolicy.Value).Value = CByte(inventoryPolicy)

				' The Using block disposes the reader even though the Return sits inside it.
				Using dr As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)

					Dim output As New List(Of System.Guid)

					While dr.Read
						output.Add(dr.GetGuid(0))
					End While

					Return output

				End Using
			End Function

			''' <summary>
			''' Nullable, so reading .Value before ConfigureBuilder has filled it throws
			''' InvalidOperationException rather than falling back to parameter 0.
			''' </summary>
			Private m_posInventoryPolicy As Integer?

		End Class

		''' <summary>
		''' "Typed" class to return service cost guids by inventory type
		''' </summary>
		''' <remarks></remarks>
		Private Class GetBillableCostGUIDListByType
			Inherits BaseSchemaCommand(Of Schema.EquipmentServiceMain)

#Region "Constructors"

			Public Sub New()
				MyBase.New()
				InitCommand()
			End Sub

			Public Sub New(ByVal e As ArgsBaseDataCommand)
				MyBase.New(e)
				InitCommand()
			End Sub

			Public Sub New(ByVal manager As IDAOManager)
				MyBase.New(manager)
				InitCommand()
			End Sub

			Public Sub New(ByVal cnx As IConnectionManager)
				MyBase.New(cnx)
				InitCommand()
			End Sub

#End Region

			Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
				sqlBuilder.AddSelectClause()
				sqlBuilder.AddRawSQLText(Sch.Fn(EquipmentServiceMain.Fields.GUID))

				sqlBuilder.AddFromClause()
				sqlBuilder.AddRawSQLText(Sch.TableName)

				sqlBuilder.AddWhereClause()
				' Filters service costs by their service type GUID; the initial value is
				' overwritten in LoadList before execution.
				m_posGuid = sqlBuilder.AddSQLExpression(Sch.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), "=", Guid.Empty, DbType.Guid)

			End Sub

			Public Function LoadList(ByVal typeGuid As System.Guid) As List(Of System.Guid)

				m_dbCommand.Parameters(m_posGuid.Value).Value = typeGuid

				Using dr As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)

					Dim output As New List(Of System.Guid)

					While dr.Read
						output.Add(dr.GetGuid(0))
					End While

					Return output

				End Using
			End Function

			Private m_posGuid As Integer?

		End Class

		''' <summary>
		''' "Typed" class to return reportable item guids by service cost
		''' </summary>
		''' <remarks></remarks>
		Private Class GetBillableItemGUIDListByBillCostGuid
			Inherits BaseSchemaCommand(Of EquipmentServiceItem)

#Region "Constructors"

			Public Sub New()
				MyBase.New()
				InitCommand()
			End Sub

			Public Sub New(ByVal e As ArgsBaseDataCommand)
				MyBase.New(e)
				InitCommand()
			End Sub

			Public Sub New(ByVal manager As IDAOManager)
				MyBase.New(manager)
				InitCommand()
			End Sub

			Public Sub New(ByVal cnx As IConnectionManager)
				MyBase.New(cnx)
				InitCommand()
			End Sub

#End Region

			Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
				sqlBuilder.AddSelectClause()
				sqlBuilder.AddRawSQLText(Sch.Fn(EquipmentServiceItem.Fields.GUID))

				sqlBuilder.AddFromClause()
				sqlBuilder.AddRawSQLText(Sch.TableName)

				sqlBuilder.AddWhereClause()
				' Items are matched on EquipmentServiceMainGUID, so passing a GUID from
				' GetBillableCostGUIDListByType.LoadList yields that cost's items.
				m_posGuid = sqlBuilder.AddSQLExpression(Sch.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID), "=", Guid.Empty, DbType.Guid)

			End Sub

			Public Function LoadList(ByVal costGuid As System.Guid) As List(Of System.Guid)

				m_dbCommand.Parameters(m_posGuid.Value).Value = costGuid

				Using dr As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)

					Dim output As New List(Of System.Guid)

					While dr.Read
						output.Add(dr.GetGuid(0))
					End While

					Return output

				End Using
			End Function

			Private m_posGuid As Integer?

		End Class

		''' <summary>
		''' "Typed" class to return assigned item delete dates by item guid.
		''' </summary>
		''' <remarks></remarks>
		Private Class GetAssignedItemDeleteDateListByItemGuid
			Inherits BaseSchemaCommand(Of EquipmentServiceAssignedItem)

#Region "Constructors"

			Public Sub New()
				MyBase.New()
				InitCommand()
			End Sub

			Public Sub New(ByVal e As ArgsBaseDataCommand)
				MyBase.New(e)
				InitCommand()
			End Sub

			Public Sub New(ByVal manager As IDAOManager)
				MyBase.New(manager)
				InitCommand()
			End Sub

			Public Sub New(ByVal cnx As IConnectionManager)
				MyBase.New(cnx)
				InitCommand()
			End Sub

#End Region

			Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
				sqlBuilder.AddSelectClause()
				sqlBuilder.AddRawSQLText(Sch.Fn(EquipmentServiceAssignedItem.Fields.Delete_Date))

				sqlBuilder.AddFromClause()
				sqlBuilder.AddRawSQLText(Sch.TableName)

				sqlBuilder.AddWhereClause()
				m_posGuid = sqlBuilder.AddSQLExpression(Sch.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID), "=", Guid.Empty, DbType.Guid)

			End Sub

			''' <summary>
			''' Keeps one entry per assignment row, with Nothing for a row whose delete date is
			''' null; for example rows (null, a past date) give a two-item list whose first entry is
			''' Nothing.
			''' </summary>
			Public Function LoadList(ByVal itemGuid As System.Guid) As List(Of Date?)

				m_dbCommand.Parameters(m_posGuid.Value).Value = itemGuid

				Using dr As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)

					Dim output As New List(Of Date?)

					While dr.Read
						If dr.IsDBNull(0) Then
							output.Add(Nothing)
						Else
							output.Add(dr.GetDateTime(0))
						End If
					End While

					Return output

				End Using
			End Function

			''' <summary>
			''' Runs the same command as LoadList but stops at the first row that is still assigned,
			''' letting the Using block dispose the reader on the early Return.
			''' </summary>
			Public Function IsCurrentlyAssigned(ByVal itemGuid As System.Guid) As Boolean

				m_dbCommand.Parameters(m_posGuid.Value).Value = itemGuid

				Using dr As DbDataReader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)

					Dim tmpDate As Date

					While dr.Read

						' No delete date means the item is still assigned.
						If dr.IsDBNull(0) Then
							Return True
						End If
						tmpDate = CDate(dr.GetDateTime(0))
						' if the delete date is later then today?
						If tmpDate > Now Then
							Return True
						End If

					End While

					' Reached when no row exists or every delete date is at or before Now; with
					' rows (yesterday, an hour ago) the result is False.
					Return False

				End Using
			End Function

			Private m_posGuid As Integer?

		End Class

		''' <summary>
		''' "Typed" class to update the total qty of a billable item.
		''' </summary>
		''' <remarks></remarks>
		Private Class SetBillableItemQuantity
			Inherits BaseSchemaCommand(Of EquipmentServiceItem)

#Region "Constructors"

			Public Sub New()
				MyBase.New()
				InitCommand()
			End Sub

			Public Sub New(ByVal e As ArgsBaseDataCommand)
				MyBase.New(e)
				InitCommand()
			End Sub

			Public Sub New(ByVal manager As IDAOManager)
				MyBase.New(manager)
				InitCommand()
			End Sub

			Public Sub New(ByVal cnx As IConnectionManager)
				MyBase.New(cnx)
				InitCommand()
			End Sub

#End Region

			Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
				sqlBuilder.AddUpdateClause()
				sqlBuilder.AddRawSQLText(Sch.TableName)

				sqlBuilder.AddSetClause()
				' The SET expression is added before the WHERE expression, so the quantity
				' parameter is recorded first; both positions are looked up later rather than
				' assumed.
				m_posQuantity = sqlBuilder.AddSQLExpression(Sch.Fn(EquipmentServiceItem.Fields.Total_Quantity_Available), "=", 0, DbType.Decimal)

				sqlBuilder.AddWhereClause()
				m_posGuid = sqlBuilder.AddSQLExpression(Sch.Fn(EquipmentServiceItem.Fields.GUID), "=", Guid.Empty, DbType.Guid)

			End Sub

			''' <summary>
			''' Writes newQuantity to the item whose GUID matches and returns the result of
			''' ExecuteNonQuery; both parameters are set on every call, so no value carries over
			''' from a previous item.
			''' </summary>
			Public Function UpdateTotalQuantity(ByVal itemGuid As System.Guid, ByVal newQuantity As Decimal) As Integer

				m_dbCommand.Parameters(m_posGuid.Value).Value = itemGuid
				m_dbCommand.Parameters(m_posQuantity.Value).Value = newQuantity

				Return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)

			End Function

			Private m_posQuantity As Integer?
			Private m_posGuid As Integer?

		End Class


#End Region

	End Class
End Namespace
