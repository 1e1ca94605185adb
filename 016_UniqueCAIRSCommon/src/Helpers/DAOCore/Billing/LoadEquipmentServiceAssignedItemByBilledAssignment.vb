' Loads the equipment and service items assigned to one billed assignment, together with the costs
' and billing policies that apply to each, as a list of BilledAssignmentItemForBilling objects.
' ConfigureBuilder builds the query while the command is initialised: it inner-joins type, main,
' item and assigned-item rows and filters on the assigned item's BilledAssignmentGUID. Each cost
' and policy column is a CASE expression that uses the more specific value and falls back to the
' more general one. Load binds the GUID to the first command parameter, runs the reader, resolves
' column ordinals once through Load_GetOrdinals and maps every row. The four schema objects are
' shared by the query text and the ordinal lookups, so a change to one side must be mirrored on
' the other.
Imports System.Data.Common
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Billing
	Public Class LoadEquipmentServiceAssignedItemByBilledAssignment
		Inherits BaseCommand

		''' <summary>
		''' Schema helpers for the four joined tables. Fn is called with True when building select
		''' expressions and with False for join columns, the filter column and reader lookups, so
		''' both sides resolve names from these same objects.
		''' </summary>
		Private m_schType As New EquipmentServiceType
		Private m_schCost As New EquipmentServiceMain
		Private m_schItem As New EquipmentServiceItem
		Private m_schAssigned As New EquipmentServiceAssignedItem

		''' <summary>
		''' Every constructor passes its connection source to the base class and then calls
		''' InitCommand, so the SQL command is built however the object is created.
		''' </summary>
		Public Sub New()
			MyBase.New()
			MyBase.InitCommand()
		End Sub

		Public Sub New(ByVal e As ArgsBaseDataCommand)
			MyBase.New(e)
			MyBase.InitCommand()
		End Sub

		Public Sub New(ByVal p_daoHelper As Unique.CoreBase.Root.DAOCore.IDAOManager)
			MyBase.New(p_daoHelper)
			MyBase.InitCommand()
		End Sub

		Public Sub New(ByVal p_cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
			MyBase.New(p_cnx)
			MyBase.InitCommand()
		End Sub

		''' <summary>
		''' Recreates the schema objects before MyBase.BeforeInitCommand runs, so ConfigureBuilder
		''' and Load_GetOrdinals always work with fresh instances.
		''' </summary>
		Protected Overrides Sub BeforeInitCommand()
			m_schType = New EquipmentServiceType()
			m_schCost = New EquipmentServiceMain
			m_schItem = New EquipmentServiceItem
			m_schAssigned = New EquipmentServiceAssignedItem

			MyBase.BeforeInitCommand()
		End Sub

		''' <summary>
		''' Builds the select list, the joins and the filter for the command that Load executes.
		''' </summary>
		Protected Overrides Sub ConfigureBuilder(sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
			Dim lstFields = New List(Of ISelectField)

			lstFields.Add(SelectField.CreateMatching(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.GUID, True), SQLAggregateFunction.None))
			lstFields.Add(SelectField.CreateMatching(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.Install_Date, True), SQLAggregateFunction.None))
			lstFields.Add(SelectField.CreateMatching(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.Delete_Date, True), SQLAggregateFunction.None))
			lstFields.Add(SelectField.CreateMatching(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.Quantity, True), SQLAggregateFunction.None))
			lstFields.Add(SelectField.CreateMatching(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID, True), SQLAggregateFunction.None))
			lstFields.Add(SelectField.CreateMatching(m_schCost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, True), SQLAggregateFunction.None))
			' The computed columns are aliased to the main table's column names, so
			' Load_GetOrdinals finds them under the same names as plain columns.
			lstFields.Add(SelectField.Create(CreateSqlZeroCostBillingPolicy(), m_schCost.Fn(EquipmentServiceMain.Fields.Zero_Cost_Billing_Policy, True), SQLAggregateFunction.None))
			lstFields.Add(SelectField.Create(CreateSqlImportChargeBillingPolicy(), m_schCost.Fn(EquipmentServiceMain.Fields.Vendor_Import_Charge_Billing_Policy, True), SQLAggregateFunction.None))
			lstFields.Add(SelectField.Create(CreateSqlSystemChargeBillingPolicy(), m_schCost.Fn(EquipmentServiceMain.Fields.System_Charge_Billing_Policy, True), SQLAggregateFunction.None))
			lstFields.Add(SelectField.Create(CreateSqlTypeOfService(), m_schCost.Fn(EquipmentServiceMain.Fields.TypeOfServiceGUID, True), SQLAggregateFunction.None))
			lstFields.Add(SelectField.Create(CreateSqlOneTimeCost(), m_schCost.Fn(EquipmentServiceMain.Fields.One_Time_Cost, True), SQLAggregateFunction.None))
			lstFields.Add(SelectField.Create(CreateSqlRecurringCost(), m_schCost.Fn(EquipmentServiceMain.Fields.Recurring_Cost, True), SQLAggregateFunction.None))
			sqlBuilder.AddSelectClauseWithFieldList(lstFields, False)

			sqlBuilder.AddFromClause()
			' The inner joins chain type to main, main to item, and item to assigned item. An
			' assigned item whose item, main or type row is missing drops out of the result
			' instead of appearing with empty values.
			sqlBuilder.AddInnerJoin(m_schType.TableName, m_schType.Fn(EquipmentServiceType.Fields.GUID, False), m_schCost.TableName, m_schCost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), True, Nothing, False)
			sqlBuilder.AddInnerJoin(m_schCost.TableName, m_schCost.Fn(EquipmentServiceMain.Fields.GUID, False), m_schItem.TableName, m_schItem.Fn(EquipmentServiceItem.Fields.EquipmentServiceMainGUID, False), False, Nothing, False)
			sqlBuilder.AddInnerJoin(m_schItem.TableName, m_schItem.Fn(EquipmentServiceItem.Fields.GUID, False), m_schAssigned.TableName, m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, False), False, Nothing, False)

			sqlBuilder.AddWhereClause()
			' This filter creates the only command parameter, and Load writes to Parameters(0).
			' Adding an earlier parameter would make Load bind the GUID to the wrong one.
			sqlBuilder.AddSQLExpression(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID, False), "=", Guid.Empty, DbType.Guid)
		End Sub

		''' <summary>
		''' Uses the main row's type of service and falls back to the type's default. For example,
		''' when the main row has NULL and the type's default is set, the column returns the
		''' default.
		''' </summary>
		Private Function CreateSqlTypeOfService() As String
			Dim fnTypeOfService = m_schCost.Fn(EquipmentServiceMain.Fields.TypeOfServiceGUID, True)
			Dim sql = "CASE WHEN " + fnTypeOfService + " IS NULL THEN "
			sql += m_schType.Fn(EquipmentServiceType.Fields.DefaultTypeOfServiceGUID, True)
			sql += " ELSE "
			sql += fnTypeOfService + " END "
			Return sql
		End Function

		''' <summary>
		''' Applies the same fallback to the zero cost policy: the main row's value wins, and NULL
		''' falls through to the type's default policy.
		''' </summary>
		Private Function CreateSqlZeroCostBillingPolicy() As String
			Dim fnZeroCostBillingPolicy = m_schCost.Fn(EquipmentServiceMain.Fields.Zero_Cost_Billing_Policy, True)
			Dim sql = New StringBuilder()
			sql.Append("CASE WHEN ").Append(fnZeroCostBillingPolicy).Append(" IS NULL THEN ")
			sql.Append(m_schType.Fn(EquipmentServiceType.Fields.Default_Zero_Cost_Billing_Policy, True))
			sql.Append(" ELSE ").Append(fnZeroCostBillingPolicy).Append(" END ")
			Return sql.ToString()
		End Function

		''' <summary>
		''' The vendor import and system charge policies use the same main-then-type fallback, each
		''' with its own default column.
		''' </summary>
		Private Function CreateSqlImportChargeBillingPolicy() As String
			Dim fnCol = m_schCost.Fn(EquipmentServiceMain.Fields.Vendor_Import_Charge_Billing_Policy, True)
			Dim sql = New StringBuilder()
			sql.Append("CASE WHEN ").Append(fnCol).Append(" IS NULL THEN ")
			sql.Append(m_schType.Fn(EquipmentServiceType.Fields.Default_Vendor_Import_Charge_Billing_Policy, True))
			sql.Append(" ELSE ").Append(fnCol).Append(" END ")
			Return sql.ToString()
		End Function

		Private Function CreateSqlSystemChargeBillingPolicy() As String
			Dim fnCol = m_schCost.Fn(EquipmentServiceMain.Fields.System_Charge_Billing_Policy, True)
			Dim sql = New StringBuilder()
			sql.Append("CASE WHEN ").Append(fnCol).Append(" IS NULL THEN ")
			sql.Append(m_schType.Fn(EquipmentServiceType.Fields.Default_System_Charge_Billing_Policy, True))
			sql.Append(" ELSE ").Append(fnCol).Append(" END ")
			Return sql.ToString()
		End Function

		''' <summary>
		''' Cost fallbacks run from the assigned item to the main row, not to the type. An adjusted
		''' cost on the assignment overrides the main row's catalogue cost.
		''' </summary>
		Private Function CreateSqlOneTimeCost() As String
			Dim fnOneTimeCost = m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, True)
			Return CreateSqlForCost(fnOneTimeCost, m_schCost.Fn(EquipmentServiceMain.Fields.One_Time_Cost, True))
		End Function

		Private Function CreateSqlRecurringCost() As String
			Dim fnRecurringCost = m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, True)
			Return CreateSqlForCost(fnRecurringCost, m_schCost.Fn(EquipmentServiceMain.Fields.Recurring_Cost, True))
		End Function

		''' <summary>
		''' For example, with an adjusted cost of NULL and a base cost of 50 the result is 50. With
		''' an adjusted cost of 40 the result is 40, even when the base cost differs.
		''' </summary>
		Private Function CreateSqlForCost(ByVal fnAdjustedCost As String, ByVal fnCost As String) As String
			' when adjusted cost is null use the base cost
			Return "CASE WHEN " + fnAdjustedCost + " IS NULL THEN " + fnCost + " ELSE " + fnAdjustedCost + " END "
		End Function

		''' <summary>
		''' Holds the reader's column ordinals, which are looked up once per query so that rows can
		''' be read by index.
		''' </summary>
		Private Class PosBilledAssignmentItemForBilling
			Public Property Guid As Integer
			Public Property InstallDate As Integer
			Public Property DeleteDate As Integer
			Public Property Quantity As Integer
			Public Property BillableCostTypeGuid As Integer
			Public Property TypeOfServiceGuid As Integer
			Public Property OneTimeCost As Integer
			Public Property RecurringCost As Integer
			Public Property ZeroCostBillingPolicy As Integer
			Public Property ImportedChargeBillingPolicy As Integer
			Public Property SystemChargeBillingPolicy As Integer
			Public Property VendorMediaImportPrjFileGUID As Integer
		End Class

		''' <summary>
		''' Returns an empty list when no assigned items match. Each call rebinds the parameter, so
		''' one instance can run the query for several GUIDs in turn.
		''' </summary>
		Public Function Load(billedAssignmentGuid As Guid) As List(Of BilledAssignmentItemForBilling)
			Dim lst = New List(Of BilledAssignmentItemForBilling)
			m_dbCommand.Parameters(0).Value = billedAssignmentGuid
			Using reader = DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
				' Ordinals are resolved only when rows exist, and then only once for the whole
				' result set.
				If reader.HasRows Then
					Dim pos = Load_GetOrdinals(reader)

					While reader.Read()
						Dim obj = New BilledAssignmentItemForBilling()
						obj.Guid = reader.GetGuid(pos.Guid)
						obj.InstallDate = reader.GetDateTime(pos.InstallDate)
						' When the delete date is NULL, DeleteDate keeps the default value of its
						' type.
						If Not reader.IsDBNull(pos.DeleteDate) Then obj.DeleteDate = reader.GetDateTime(pos.DeleteDate)
						' When the quantity is NULL it is treated as 1, so the item is counted
						' once.
						obj.Quantity = If(reader.IsDBNull(pos.Quantity), 1D, reader.GetDecimal(pos.Quantity))
						' No null check is needed here, because the inner join on this column
						' guarantees that it matches a type row.
						obj.BillableCostTypeGuid = reader.GetGuid(pos.BillableCostTypeGuid)

						If Not reader.IsDBNull(pos.TypeOfServiceGuid) Then obj.TypeOfServiceGuid = reader.GetGuid(pos.TypeOfServiceGuid)
						If Not reader.IsDBNull(pos.OneTimeCost) Then obj.OneTimeCost = reader.GetDecimal(pos.OneTimeCost)
						If Not reader.IsDBNull(pos.RecurringCost) Then obj.RecurringCost = reader.GetDecimal(pos.RecurringCost)
						' The billed assignment GUID is copied from the argument, since the select
						' list does not return it.
						obj.BilledAssignmentGuid = billedAssignmentGuid

						If Not reader.IsDBNull(pos.ZeroCostBillingPolicy) Then obj.ZeroCostBillingPolicy = CType(reader.GetByte(pos.ZeroCostBillingPolicy), EquipmentServiceType.ZeroCostBillingPolicy)
						If Not reader.IsDBNull(pos.ImportedChargeBillingPolicy) Then obj.ImportedChargeBillingPolicy = CType(reader.GetByte(pos.ImportedChargeBillingPolicy), EquipmentServiceType.ImportedChargeBillingPolicy)
						If Not reader.IsDBNull(pos.SystemChargeBillingPolicy) Then obj.SystemChargeBillingPolicy = CType(reader.GetByte(pos.SystemChargeBillingPolicy), EquipmentServiceType.ImportedChargeBillingPolicy)
						' When no import file is linked, the result holds Guid.Empty instead of
						' staying unset.
						If Not reader.IsDBNull(pos.VendorMediaImportPrjFileGUID) Then obj.VendorMediaImportPrjFileGUID = reader.GetGuid(pos.VendorMediaImportPrjFileGUID) Else obj.VendorMediaImportPrjFileGUID = Guid.Empty

						lst.Add(obj)
					End While
				End If
			End Using

			Return lst
		End Function

		''' <summary>
		''' Looks columns up by the names produced with Fn(..., False). Because
		''' DbDataReader.GetOrdinal throws when a name is not found, renaming or removing a select
		''' field makes Load fail on its first row.
		''' </summary>
		Private Function Load_GetOrdinals(ByVal readItems As DbDataReader) As PosBilledAssignmentItemForBilling
			Dim pos = New PosBilledAssignmentItemForBilling()
			pos.Guid = readItems.GetOrdinal(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.GUID, False))
			pos.InstallDate = readItems.GetOrdinal(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.Install_Date, False))
			pos.DeleteDate = readItems.GetOrdinal(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.Delete_Date, False))
			pos.Quantity = readItems.GetOrdinal(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.Quantity, False))
			pos.BillableCostTypeGuid = readItems.GetOrdinal(m_schCost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False))
			pos.TypeOfServiceGuid = readItems.GetOrdinal(m_schCost.Fn(EquipmentServiceMain.Fields.TypeOfServiceGUID, False))
			pos.OneTimeCost = readItems.GetOrdinal(m_schCost.Fn(EquipmentServiceMain.Fields.One_Time_Cost, False))
			pos.RecurringCost = readItems.GetOrdinal(m_schCost.Fn(EquipmentServiceMain.Fields.Recurring_Cost, False))
			pos.ZeroCostBillingPolicy = readItems.GetOrdinal(m_schCost.Fn(EquipmentServiceMain.Fields.Zero_Cost_Billing_Policy, False))
			pos.ImportedChargeBillingPolicy = readItems.GetOrdinal(m_schCost.Fn(EquipmentServiceMain.Fields.Vendor_Import_Charge_Billing_Policy, False))
			pos.SystemChargeBillingPolicy = readItems.GetOrdinal(m_schCost.Fn(EquipmentServiceMain.Fields.System_Charge_Billing_Policy, False))
			pos.VendorMediaImportPrjFileGUID = readItems.GetOrdinal(m_schAssigned.Fn(EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID, False))
			Return pos
		End Function
	End Class
End Namespace
