Imports System.Data.SqlClient
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports System.Data
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions


Public Class VendorMediaImportTemplateColumns
    Inherits DAOBase

    ''' <summary>
    ''' Shared across all instances and reassigned on every construction.
    ''' </summary>
    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.VendorMediaImportTemplateColumns

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Shared because it is evaluated as the argument of MyBase.New, before the instance exists.
    ''' Each construction replaces the shared m_actionClass with a new action object.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.VendorMediaImportTemplateColumns

        Dim helper As New DAOBaseHelper(m_actionClass, "Vendor Media Import Template Columns")
        helper.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
        helper.SourceSchema = New Unique.CAIRS.Common.Schema.VendorMediaImportTemplateColumn

        helper.Displays.InsertUpdate = "VendorMediaImportTemplateColumns.InsertUpdate"
        helper.Displays.ListClass = m_actionClass.DisplayList
        Return helper

    End Function


    'overriding the parent because it has an additional action below other than those in the dropdowns class
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey

            ' Handled here instead of in the base class; every other key falls through to MyBase.
            Case "VendorMediaImportTemplateColumns.LIST.ListBillableCostType"
                GetDropdownBillableCostType(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub

    Private Sub SetBillableCostTypeNameCaption(ByVal p_modelState As ModelState)
        Dim sch As New Unique.CAIRS.Common.Schema.VendorMediaImportTemplateColumn
        Dim fnDescription As String = sch.Fn(Schema.VendorMediaImportTemplateColumn.Fields.EquipmentServiceTypeGUID, False)
        Dim fnID As String = sch.Fn(Schema.VendorMediaImportTemplateColumn.Fields.EquipmentServiceMainGUID, False)
        Dim fnVendPartNo As String = sch.Fn(Schema.VendorMediaImportTemplateColumn.Fields.EquipmentServiceItemGUID, False)

        ' Requires a DataSet under "DataSet" whose first table has the description, ID and vendor
        ' part number columns.
        Dim ds As System.Data.DataSet = CType(p_modelState.HashTable("DataSet"), System.Data.DataSet)
        ds.Tables(0).Columns(fnDescription).Caption = "Service/Equipment Type"
        ds.Tables(0).Columns(fnID).Caption = "Service/Equipment Name"
        ds.Tables(0).Columns(fnVendPartNo).Caption = "Part Name"

    End Sub

    Private Sub GetDropdownBillableCostType(ByVal p_modelState As ModelState)

        Dim eqsrvMain As New EquipmentServiceMain
        eqsrvMain.LoadBillableCostTypeTable(p_modelState)


    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)

        MyBase.DoList(p_modelState)

        'we don't want the auto-drop downs here.  we want custom ones we pick.  So we undo it
        Dim ds As DataSet = TryCast(p_modelState.HashTable("DataSet"), DataSet)
        ' Runs after MyBase.DoList because the base call fills the DataSet. Marking EquipmentServiceMainGUID and
        ' EquipmentServiceItemGUID as preloaded leaves their choices to GetDropdown below.
        Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(ds.Tables(0).Columns(Schema.VendorMediaImportTemplateColumn.Fields.EquipmentServiceMainGUID.ToString)) = True
        Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(ds.Tables(0).Columns(Schema.VendorMediaImportTemplateColumn.Fields.EquipmentServiceItemGUID.ToString)) = True

        SetBillableCostTypeNameCaption(p_modelState)

        'now get whichever one we want
        GetDropdown(p_modelState)

    End Sub

    Private Sub GetDropdown(ByVal p_modelState As ModelState)

        If p_modelState.HashTable.Contains("DataSet") Then

            GetDropdown_ForDataset(p_modelState, CType(p_modelState.HashTable("DataSet"), DataSet))

        Else

            'find out which field manager we need
            Dim fieldAdditionalFieldAssignList As String = Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID.ToString
            Dim fieldAdditionalAvailableList As String = Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID.ToString

            ' EquipmentGUID is checked first, so when both keys are present the equipment field
            ' lists are built. With neither key and no DataSet, the call throws.
            If p_modelState.HashTable.Contains(fieldAdditionalFieldAssignList) Then
                GetDropdown_ForEquipmentFields(p_modelState)

            ElseIf p_modelState.HashTable.Contains(fieldAdditionalAvailableList) Then
                GetDropdown_ForBillableItem(p_modelState)

            Else
                Throw New Exception("There is no dropdown manager defined for the specified column")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Stores the given privileges on this instance before dispatching, replacing any earlier
    ''' value.
    ''' </summary>
    Friend Sub GetDropdown(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
        m_UserPrivs = p_userPrivs
        GetDropdown(p_modelState)
    End Sub

    Private Sub GetDropdown_ForBillableItem(ByVal p_modelState As ModelState)
        'need to get equipmentguid from hash
        'get the policy for the equipment
        'if policy is item based, show the items in this equipment, but only when available
        ' otherwise assume policy is equipment-pool.
        'show the items in this equipment or the equipment pool .. depending, don't take into account if in use or not.  that gets handled later

        Dim strEquipGUID As String = Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID.ToString
        ' The value stored under the BillableItemGUID key serves two purposes. It is the
        ' EquipmentServiceMain record GUID for the policy lookup, and it is the EquipmentGUID
        ' filter of the dropdown query.
        Dim equipGuid As Guid = CType(p_modelState.HashTable(strEquipGUID), Guid)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim policy As Schema.EquipmentServiceType.InventoryPolicy = GetInventoryPolicyForEquipment(helper, equipGuid)

        ' Only ManageEachItem uses the availability view. Manage_Total_Quantity and every other value share
        ' the table-based query, which adds a Quantity column only for Manage_Total_Quantity.
        Select Case policy

            Case Common.Schema.EquipmentServiceType.InventoryPolicy.ManageEachItem
                GetDropdown_ForBillableItem_ManageEachItemPolicy(p_modelState, policy, equipGuid, helper)

            Case Common.Schema.EquipmentServiceType.InventoryPolicy.Manage_Total_Quantity
                GetDropdown_ForBillableItem_OtherPolicy(p_modelState, policy, equipGuid, helper)

            Case Else
                'if not set yet, then has no policy
                GetDropdown_ForBillableItem_OtherPolicy(p_modelState, policy, equipGuid, helper)

        End Select
    End Sub

    Friend Function GetInventoryPolicyForEquipment(ByVal p_daohelper As DAOHelper, ByVal billCostGuid As Guid) As Schema.EquipmentServiceType.InventoryPolicy
        'assuming that this is indeed billed by item type   If billcosttype = item, then this procedure will not run anyway since we 
        'don't offer item choices unless type is item
        Dim billCost As New Common.Schema.EquipmentServiceMain
        ' There are two scalar lookups. The EquipmentServiceMain record with this GUID gives its
        ' EquipmentGUID, and the EquipmentServiceType record with that GUID gives its
        ' InventoryPolicy.
        Dim equipTypeGuid As Guid = CType(ExecuteScalarByRecord(p_daohelper, billCost.TableName, billCost.Fn(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), billCostGuid, "GUID", False), Guid)

        Dim equipType As New Common.Schema.EquipmentServiceType
        Dim policy As Object = ExecuteScalarByRecord(p_daohelper, equipType.TableName, equipType.Fn(Common.Schema.EquipmentServiceType.Fields.Inventory_Policy, False), equipTypeGuid, "GUID", False)
        ' If the lookup returns DBNull, CByte throws InvalidCastException. A value outside 0 to
        ' 255 throws OverflowException.
        Return CType(CByte(policy), Schema.EquipmentServiceType.InventoryPolicy)

    End Function

    Private Sub GetDropdown_ForBillableItem_ManageEachItemPolicy(ByVal p_modelState As ModelState, ByVal policy As Schema.EquipmentServiceType.InventoryPolicy, ByVal equipGuid As Guid, ByVal helper As DAOHelper)

        Dim schemaAvailItem As New View.EquipmentServiceItemAvailability
        Dim cmdDropdowns As DAOHelper.DAOCommandBuilder
        Dim arrSecondAndThirdColumns() As String = {schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID), schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.Cost), schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.ServiceTypeGUID)}
        cmdDropdowns = DropDowns.BuildGenericDropdownSelectSql(helper, schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.GUID), arrSecondAndThirdColumns, schemaAvailItem.ViewName, True)

        'WherClause 1 --items in this equipment (active and not active), and the item has to be available

        'the assigned item is needed for the availability check
        Dim itemGuid As Guid = CType(p_modelState.HashTable(Common.Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID.ToString), Guid)

        'we need the billing type guid
        Dim billTypeValue As Object = p_modelState.HashTable(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID.ToString)
        Dim billTypeGuid As Guid
        ' A DBNull billing type becomes Guid.Empty. The equality filter below then never matches
        ' rows whose BillableTypeGUID is NULL, because this branch adds no IS NULL alternative.
        If billTypeValue Is System.DBNull.Value Then
            billTypeGuid = Guid.Empty
        Else
            billTypeGuid = CType(billTypeValue, Guid)
        End If


        ' The finished filter is (EquipmentGUID = equipGuid AND BillableTypeGUID = billTypeGuid)
        ' AND (availability EquipmentGUID IS NULL OR availability EquipmentGUID = itemGuid). An
        ' item shows only when no equipment holds it, or when it is held under the GUID read from
        ' the assigned BillableItemGUID key.
        Dim groupAllItemsinEquipAndAvail As New Search.Group(SearchOperator.[AND])
        Dim groupItemsADDIN As New Search.Group(SearchOperator.[AND])
        groupItemsADDIN.AddItemToSearch(New Item(schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID), "=", equipGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
        groupItemsADDIN.AddItemToSearch(New Item(schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.BillableTypeGUID), "=", billTypeGuid, DbType.Guid, "", SimpleSqlFunctionType.None))

        groupAllItemsinEquipAndAvail.AddGroupToSearch(groupItemsADDIN)

        'wherclause 2 --item is availabile to add

        Dim groupItemAvailable As New Search.Group(SearchOperator.[OR])
        ' IS is used with DBNull because an = comparison with NULL never matches in SQL.
        groupItemAvailable.AddItemToSearch(New Item(schemaAvailItem.FnAdditional(View.EquipmentServiceItemAvailability.AdditionalFields.EquipmentGUID), " IS ", System.DBNull.Value, DbType.Guid, "", SimpleSqlFunctionType.None))
        groupItemAvailable.AddItemToSearch(New Item(schemaAvailItem.FnAdditional(View.EquipmentServiceItemAvailability.AdditionalFields.EquipmentGUID), "=", itemGuid, DbType.Guid, "", SimpleSqlFunctionType.None))

        groupAllItemsinEquipAndAvail.AddGroupToSearch(groupItemAvailable)

        'apply clauses
        cmdDropdowns.AddWhereClauseFromSearchGroup(groupAllItemsinEquipAndAvail, True)

        'finish
        Dim ds As New DataSet
        helper.FillDataset(ds, cmdDropdowns.BuildDbCommand(True), DropDowns.DropDownTableName(View.EquipmentServiceItemList.Fields.EquipmentServiceItemGUID.ToString), True)
        Dim dt As DataTable = ds.Tables(0)

        FillMissingDataValueField(dt, "(none)")

        ' Replaces whatever DataSet the model state held with the dropdown result.
        p_modelState.HashTable("DataSet") = ds

    End Sub

    Private Sub GetDropdown_ForBillableItem_OtherPolicy(ByVal p_modelState As ModelState, ByVal policy As Schema.EquipmentServiceType.InventoryPolicy, ByVal equipGuid As Guid, ByVal helper As DAOHelper)
        'by default this will only pick up the equipmentpool.
        Dim schemaAvailItem As New Schema.EquipmentServiceItem
        Dim cmdDropdowns As DAOHelper.DAOCommandBuilder
        Dim arrSecondAndThirdColumns() As String

        If policy = Common.Schema.EquipmentServiceType.InventoryPolicy.Manage_Total_Quantity Then
            arrSecondAndThirdColumns = New String() {schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID, False), schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.Cost, False), schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.ServiceTypeGUID, False), schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.Total_Quantity_Available, False)}
        Else
            arrSecondAndThirdColumns = New String() {schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID, False), schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.Cost, False), schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.ServiceTypeGUID, False)}
        End If

        cmdDropdowns = DropDowns.BuildGenericDropdownSelectSql(helper, schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.GUID, False), arrSecondAndThirdColumns, schemaAvailItem.TableName, True)

        'get billing type guid
        Dim billTypeValue As Object = p_modelState.HashTable(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID.ToString)
        Dim billTypeGuid As Guid
        If billTypeValue Is DBNull.Value Then
            billTypeGuid = Guid.Empty
        Else
            billTypeGuid = CType(billTypeValue, Guid)
        End If

        'where clause pieces ... must be billing type and (equipguid in equipGuid or equipGuid 'null'   (actually we don't want to include items from equipment pool ... only those from this equipment)
        Dim mainGroup As New Search.Group(Search.SearchOperator.[AND])
        mainGroup.AddItemToSearch(New Item(schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID, False), "=", equipGuid, DbType.Guid, "", SimpleSqlFunctionType.None))

        Dim subgroup As New Search.Group(Search.SearchOperator.[OR])
        subgroup.AddItemToSearch(New Item(schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.BillableTypeGUID, False), "=", billTypeGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
        subgroup.AddItemToSearch(New Item(schemaAvailItem.Fn(Schema.EquipmentServiceItem.Fields.BillableTypeGUID, False), " IS ", DBNull.Value, DbType.Guid, "", SimpleSqlFunctionType.None))

        mainGroup.AddGroupToSearch(subgroup)

        'apply clauses
        cmdDropdowns.AddWhereClauseFromSearchGroup(mainGroup, True)

        'finish
        Dim ds As New DataSet
        helper.FillDataset(ds, cmdDropdowns.BuildDbCommand(True), DropDowns.DropDownTableName(View.EquipmentServiceItemList.Fields.EquipmentServiceItemGUID.ToString), True)
        Dim dt As DataTable = ds.Tables(0)

        FillMissingDataValueField(dt, "(none)")

        p_modelState.HashTable("DataSet") = ds
    End Sub

    'We are doing two things here for the dropdowns - 1 is getting the drops that are customized for this page since no pre-built can
    'satisfy this and two is getting custom dropdows for the matching column header.  Basically we are taking the compatable
    'column and populating its fields based on what was selected.
    Private Sub GetDropdown_ForDataset(ByVal p_modelState As ModelState, ByVal ds As System.Data.DataSet)

        ' Each call appends a dropdown table after ds.Tables(0). The listed data must stay at
        ' index 0 because ApplyDropdown marks its columns there.
        GetDropdown_ForDataset_BillableCostGUID(p_modelState, ds)
        GetDropdown_ForDataset_BillableItemGUID(p_modelState, ds)
    End Sub

    Private Sub GetDropdown_ForDataset_ApplyDropdown(ByVal ds As DataSet, ByVal dtDropTable As DataTable, ByVal columnNameNeedingDropdown As String)

        ' Tables.Add throws DuplicateNameException if a table of this name is already in the
        ' DataSet. It throws ArgumentException if the table belongs to another DataSet. So each
        ' column can receive its dropdown only once per DataSet.
        dtDropTable.TableName = DropDowns.DropDownTableName(columnNameNeedingDropdown)
        ds.Tables.Add(dtDropTable)

        Dim dt As DataTable = ds.Tables(0)
        Unique.CAIRS.Common.Display.Properties.ColumnIsDropdown(dt.Columns(columnNameNeedingDropdown)) = True

    End Sub

    Private Sub GetDropdown_ForDataset_BillableCostGUID(ByVal p_modelState As ModelState, ByVal ds As DataSet)

        Dim eqsrvMain As New Common.Schema.EquipmentServiceMain
        Dim dtIdentity As DataTable = ds.Tables(0)
        Dim recordGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim dtDrop1 As DataTable = GetDropdown_ForDataset_BillableCostGUID_BuildTable(p_modelState, ds, eqsrvMain, eqsrvMain.Fn(Common.Schema.EquipmentServiceMain.Fields.Description, False))
        Dim dtDrop2 As DataTable = GetDropdown_ForDataset_BillableCostGUID_BuildTable(p_modelState, ds, eqsrvMain, eqsrvMain.Fn(Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name, False))

        Dim strEquipColumndata As String = dtIdentity.Columns(View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID.ToString).Caption
        ' DataColumn.Caption already returns ColumnName when no caption was set. This fallback
        ' only takes effect for a caption explicitly set to an empty string.
        If strEquipColumndata = String.Empty Then
            strEquipColumndata = dtIdentity.Columns(View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID.ToString).ColumnName
        End If

        ' dtDrop1 lists descriptions. Its description column becomes DataVALUE with the caption of
        ' the BillableItemGUID column, and its ID column is renamed to strColumn2Data.
        dtDrop1.Columns(eqsrvMain.Fn(Common.Schema.EquipmentServiceMain.Fields.Description, False)).Caption = strEquipColumndata
        dtDrop1.Columns(eqsrvMain.Fn(Common.Schema.EquipmentServiceMain.Fields.Description, False)).ColumnName = "DataVALUE"
        dtDrop2.Columns(eqsrvMain.Fn(Common.Schema.EquipmentServiceMain.Fields.Description, False)).ColumnName = strEquipColumndata

        Dim strColumn2Data As String = Replace(View.EquipmentServiceMainDropdown.Fields.Equipment_Type.ToString, "_", Space(1))

        dtDrop2.Columns(eqsrvMain.Fn(Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name, False)).Caption = strColumn2Data
        dtDrop2.Columns(eqsrvMain.Fn(Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name, False)).ColumnName = "DataVALUE"

        dtDrop1.Columns(eqsrvMain.Fn(Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name, False)).ColumnName = strColumn2Data

        GetDropdown_ForDataset_ApplyDropdown(ds, dtDrop1, View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID.ToString)
        FillMissingDataValueField(dtDrop2, "(none)")

    End Sub

    ''' <summary>
    ''' Builds SELECT DISTINCT GUID, whichField, otherField FROM the billable cost table, limited to
    ''' GUIDs the listed rows already reference and ordered by whichField. For rows holding g1,
    ''' nothing and g2, the filter is GUID = g1 OR GUID = g2. With no source table or no non-empty
    ''' GUIDs there is no WHERE clause, and every record is returned. Repeated GUIDs only add
    ''' redundant OR terms.
    ''' </summary>
    Private Function GetDropdown_ForDataset_BillableCostGUID_BuildTable(ByVal p_modelState As ModelState, ByVal ds As DataSet, ByVal schDropCost As Common.Schema.EquipmentServiceMain, ByVal whichField As String) As DataTable

        Dim schMediaImportCol As New Schema.VendorMediaImportTemplateColumn
        ' DataTableCollection returns Nothing for an unknown table name, and the check below then
        ' skips the filter.
        Dim datasourceTable As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(schMediaImportCol.TableName)
        Dim columnSource As String = schMediaImportCol.Fn(Schema.VendorMediaImportTemplateColumn.Fields.EquipmentServiceMainGUID, False)
        Dim guidReceived As Guid
        Dim daohelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdDrop As New DAOHelper.DAOCommandBuilder(daohelper)
        cmdDrop.AddRawSQLText("SELECT DISTINCT ")
        cmdDrop.AddRawSQLText(schDropCost.Fn(Common.Schema.EquipmentServiceMain.Fields.GUID, False))
        cmdDrop.AddCommaToSQLText()

        'since a name can live in one of two fields, whichever one we are not using to populate the choices we'll use if we need to populate the text
        'for a guid
        Dim otherSecondField As String
        If whichField = schDropCost.Fn(Common.Schema.EquipmentServiceMain.Fields.Description, False) Then
            otherSecondField = schDropCost.Fn(Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name, False)
        Else
            otherSecondField = schDropCost.Fn(Common.Schema.EquipmentServiceMain.Fields.Description, False)
        End If

        cmdDrop.AddRawSQLText(whichField)
        cmdDrop.AddCommaToSQLText()
        cmdDrop.AddRawSQLText(otherSecondField)

        cmdDrop.AddRawSQLText(" FROM ")
        cmdDrop.AddRawSQLText(schDropCost.TableName)

        Dim group As New Search.Group(Search.SearchOperator.[OR])
        If Not datasourceTable Is Nothing Then
            For Each row As DataRow In datasourceTable.Rows
                ' A row whose value converts to Guid.Empty adds no term, so rows without a
                ' reference don't narrow the list.
                guidReceived = GuidHelper.ObjectToGuid(row(columnSource))

                ' it is possible that an item has no media yet, then nothing to do
                If guidReceived <> Guid.Empty Then
                    group.AddItemToSearch(New Item(schDropCost.Fn(Common.Schema.EquipmentServiceMain.Fields.GUID, False), "=", guidReceived, DbType.Guid, "", SimpleSqlFunctionType.None))
                End If
            Next row

            ' it is possible that an item has no media yet, then nothing to do
            If group.Items.Count > 0 Then
                cmdDrop.AddWhereClauseFromSearchGroup(group, True)
            End If
        End If

        cmdDrop.AddRawSQLText(" ORDER BY ")
        cmdDrop.AddRawSQLText(whichField)

        Dim dt As DataTable = daohelper.FillDataTable(cmdDrop.BuildDbCommand(True), schDropCost.TableName, True, False)
        ' The key column is renamed ValueKEY here. The text column keeps its field name for the
        ' caller to rename.
        dt.Columns(schDropCost.Fn(Common.Schema.EquipmentServiceMain.Fields.GUID, False)).ColumnName = "ValueKEY"

        Return dt

    End Function

    Private Sub GetDropdown_ForDataset_BillableItemGUID(ByVal p_modelState As ModelState, ByVal ds As DataSet)

        Dim schDropItem As New Common.Schema.EquipmentServiceItem
        Dim dt As DataTable = GetDropdown_ForDataset_BillableItemGUID_BuildTable(p_modelState, ds, schDropItem)


        FillMissingDataValueField(dt, "(none)")
        GetDropdown_ForDataset_ApplyDropdown(ds, dt, Common.Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID.ToString)

    End Sub

    ''' <summary>
    ''' Same scheme for items. GUIDs come from the VendorPartNumber column of the listed rows and
    ''' are matched against EquipmentServiceItem GUIDs, and empty input means no WHERE clause and
    ''' all items. Both the key and text columns are renamed here, while the cost version leaves its
    ''' text column for the caller to rename.
    ''' </summary>
    Private Function GetDropdown_ForDataset_BillableItemGUID_BuildTable(ByVal p_modelState As ModelState, ByVal ds As DataSet, ByVal schDropItem As Common.Schema.EquipmentServiceItem) As DataTable

        Dim schMediaImportCol As New Schema.VendorMediaImportTemplateColumn
        Dim datasourceTable As DataTable = CType(p_modelState.HashTable("DataSet"), DataSet).Tables(schMediaImportCol.TableName)
        Dim columnSource As String = schMediaImportCol.Fn(Schema.VendorMediaImportTemplateColumn.Fields.EquipmentServiceItemGUID, False)
        Dim guidReceived As Guid
        Dim daohelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdDrop As New DAOHelper.DAOCommandBuilder(daohelper)
        cmdDrop.AddRawSQLText("SELECT DISTINCT ")
        cmdDrop.AddRawSQLText(schDropItem.Fn(Common.Schema.EquipmentServiceItem.Fields.GUID, False))
        cmdDrop.AddCommaToSQLText()
        cmdDrop.AddRawSQLText(schDropItem.Fn(Common.Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID, False))
        cmdDrop.AddCommaToSQLText()
        cmdDrop.AddRawSQLText(schDropItem.Fn(Common.Schema.EquipmentServiceItem.Fields.Cost, False))
        cmdDrop.AddCommaToSQLText()
        cmdDrop.AddRawSQLText(schDropItem.Fn(Common.Schema.EquipmentServiceItem.Fields.ServiceTypeGUID, False))
        cmdDrop.AddRawSQLText(" FROM ")
        cmdDrop.AddRawSQLText(schDropItem.TableName)

        Dim group As New Search.Group(Search.SearchOperator.[OR])
        If Not datasourceTable Is Nothing Then
            For Each row As DataRow In datasourceTable.Rows

                guidReceived = GuidHelper.ObjectToGuid(row(columnSource))

                ' it is possible that an item has no media yet, then nothing to do
                If guidReceived <> Guid.Empty Then
                    group.AddItemToSearch(New Item(schDropItem.Fn(Common.Schema.EquipmentServiceItem.Fields.GUID, False), "=", guidReceived, DbType.Guid, "", SimpleSqlFunctionType.None))
                End If
            Next row

            ' it is possible that an item has no media yet, then nothing to do
            If group.Items.Count > 0 Then
                cmdDrop.AddWhereClauseFromSearchGroup(group, True)
            End If
        End If

        cmdDrop.AddRawSQLText(" ORDER BY ")
        cmdDrop.AddRawSQLText(schDropItem.Fn(Common.Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID, False))

        Dim dt As DataTable = daohelper.FillDataTable(cmdDrop.BuildDbCommand(True), schDropItem.TableName, True, False)
        dt.Columns(schDropItem.Fn(Common.Schema.EquipmentServiceItem.Fields.GUID, False)).ColumnName = "ValueKEY"
        dt.Columns(schDropItem.Fn(Common.Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID, False)).ColumnName = "DataVALUE"

        Return dt

    End Function

    Private Sub GetDropdown_ForEquipmentFields(ByVal p_modelState As ModelState)
        'because of dropdown order, want to give first column the column1 populated items plus the service type for that category first
        'then give the descriptive name, second column  as column2 full list item, then the second column as col2 keyed on the service type for that item
        '           third column is column 2 data populated only with the equipment items entered in this specific package

        Dim ds As New DataSet
        Dim schBillCost As New Common.Schema.EquipmentServiceMain
        Dim fnFirstField As String = schBillCost.Fn(Common.Schema.EquipmentServiceMain.Fields.Description, False)
        Dim fnSecondField As String = schBillCost.Fn(Common.Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name, False)
        ' ORDER BY is appended only after the WHERE clause has been added, because the builder
        ' emits raw text in call order. It names DataVALUE, so the generated select must expose a
        ' column of that name.
        Dim OrderByClause As String = " ORDER BY DataVALUE"

        Dim dt As DataTable = GetDropdown_ForEquipmentFields_BuildTable(p_modelState, schBillCost, fnFirstField, fnSecondField, OrderByClause)
        ds.Tables.Add(dt)

        ' The second list swaps the lead and secondary fields, so BillableID leads and the
        ' description is the other column.
        Dim dtSecondColumn As DataTable = GetDropdown_ForEquipmentFields_BuildTable(p_modelState, schBillCost, fnSecondField, fnFirstField, OrderByClause)
        FillMissingDataValueField(dtSecondColumn, "(none)")
        ds.Tables.Add(dtSecondColumn)

        p_modelState.HashTable("DataSet") = ds

    End Sub

    Private Function GetDropdown_ForEquipmentFields_BuildTable(ByVal p_modelState As ModelState, ByVal schBillCost As Common.Schema.EquipmentServiceMain, ByVal fnFirstField As String, ByVal fnSecondField As String, Optional ByVal OrderByClause As String = "") As DataTable

        Dim strEquipGUID As String = Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID.ToString
        Dim equipGuid As Guid = CType(p_modelState.HashTable(strEquipGUID), Guid)

        'select the distinct list of items per equip that have not yet been 'used'
        'choose more than one field from billingcost,   the servicetypeGUID and the servicetypename so we know for validation if the selection coming from
        'the service name list matches a list item in the service type drop
        Dim daohelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdDrop As DAOHelper.DAOCommandBuilder = DropDowns.BuildGenericDropdownSelectSql(daohelper, "GUID", _
                                                                {fnFirstField, _
                                                                 fnSecondField, _
                                                                    schBillCost.Fn(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), _
                                                                    schBillCost.Fn(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeName, False)}, _
                                                                 schBillCost.TableName, True)
        Dim group As New Search.Group(Search.SearchOperator.[AND])
        ' The only condition is EquipmentGUID = equipGuid, read from the model state.
        group.AddItemToSearch(New Item(schBillCost.Fn(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), "=", equipGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
        cmdDrop.AddWhereClauseFromSearchGroup(group, True)
        If OrderByClause <> String.Empty Then
            cmdDrop.AddRawSQLText(OrderByClause)
        End If

        Dim schViewEquipList As New View.EquipmentServiceItemAssignedList
        Dim whichChoiceFieldForExistingDropList As String
        ' The table name depends on which field leads. The description-first list is named for
        ' BillableItemGUID and the ID-first list for BillableItemTypeGUID.
        If fnFirstField = schBillCost.Fn(Common.Schema.EquipmentServiceMain.Fields.Description, False) Then
            whichChoiceFieldForExistingDropList = schViewEquipList.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID)
        Else
            whichChoiceFieldForExistingDropList = schViewEquipList.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.PartNameGUID)
        End If

        Dim dt As DataTable = daohelper.FillDataTable(cmdDrop.BuildDbCommand(True), DropDowns.DropDownTableName(whichChoiceFieldForExistingDropList), True, False)
        Return dt

    End Function
End Class
