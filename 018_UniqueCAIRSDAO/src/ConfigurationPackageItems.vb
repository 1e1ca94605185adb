' Supplies the list rows and dropdown lookup tables for the items of a configuration package, on
' top of the shared DAOBase list machinery. A list request goes through DoList: the base list
' runs, billable cost types are loaded, captions are switched between equipment and service
' wording, and GetDropdown then appends lookup tables to the model state's "DataSet" and flags the
' matching columns as dropdowns. A separate action key reaches GetDropdown with no dataset
' present; it then builds a fresh dataset for a single column. Which query it builds depends on
' the keys the model state carries and, for billable items, on the type's inventory policy. Every
' method reads and writes p_modelState.HashTable, so the keys present there decide which path is
' taken.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business.Action.EquipmentServices

Imports System.Data.Common

Public Class ConfigurationPackageItems
    Inherits DAOBase

#Region "Initialization"
    ''' <summary>
    ''' Settings is Shared because an instance member cannot be used inside the MyBase.New argument
    ''' list.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Rows are sorted by item Guid and tied to their parent package through PackageGUID, and they
    ''' are read from the ConfigurationPackageItemList view rather than the bare table. Both the
    ''' insert/update display and the list display point at the same list display key.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim retVal As New DAOBaseHelper(New Common.Actions.ConfigurationPackageItems, "Configuration Package Items")
        retVal.PrimarySortField = Schema.ConfigurationPackageItems.Fields.Guid.ToString()
        retVal.ParentGuidFieldName = Schema.ConfigurationPackageItems.Fields.PackageGUID.ToString()
        retVal.SourceSchema = New Common.Schema.View.ConfigurationPackageItemList()
        retVal.Displays.InsertUpdate = "ConfigurationPackageItems.List"
        retVal.Displays.List = "ConfigurationPackageItems.List"
        Return retVal
    End Function
#End Region

    ''' <summary>
    ''' Only the GetDropdown action key is handled here; every other key falls through to DAOBase
    ''' unchanged.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "ConfigurationPackageItems.LIST.GetDropdown"
                GetDropdown(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        ' The load-on-demand flag is removed before the base list runs, so the base list never
        ' sees it for this screen.
        If p_modelState.HashTable.Contains("LoadOnDemand_Request") Then
            p_modelState.HashTable.Remove("LoadOnDemand_Request")
        End If

        ' The later steps read the "DataSet" entry back from the model state, so they must run
        ' after the base list.
        MyBase.DoList(p_modelState)

        Dim _svc As New EquipmentServiceMain()
        ' The billable cost type table is loaded before captions and dropdowns are set, on the
        ' same model state.
        _svc.LoadBillableCostTypeTable(p_modelState)

        SetBillableCostTypeNameCaption(p_modelState)

        ' When a dataset is present, this call appends the package-scoped lookup tables to it
        ' rather than replacing it.
        GetDropdown(p_modelState)
    End Sub

    ''' <summary>
    ''' When the model state carries the Equipment_Or_Service_Type flag, an equality condition on
    ''' the view's Equipment_Name field, typed as Boolean, is added to the caller's search group.
    ''' The extended group is then passed to the base search. Without the flag, the search group is
    ''' passed on untouched.
    ''' </summary>
    Protected Overrides Function DoList_WithSearch(ByVal p_modelState As Utilities.ModelState, ByVal searchGroup As Utilities.Search.Group, ByVal displayKeyList As String, Optional ByVal sqlOrderByClause As String = Nothing, Optional ByVal customDropDownSearchGroup As Utilities.Search.Group = Nothing) As DataSet
        Dim stType = Schema.EquipmentServiceType.Fields.Equipment_Or_Service_Type.ToString()
        If p_modelState.HashTable.Contains(stType) Then
            Dim _isEquip As Boolean = CType(p_modelState.HashTable(stType), Boolean)

            Dim stField As String = Schema.View.ConfigurationPackageItemList.AdditionalFields.Equipment_Name.ToString()
            Dim _search As New Utilities.Search.Item(stField, "=", _isEquip, DbType.Boolean)
            searchGroup.AddItemToSearch(_search)
        End If

        Return MyBase.DoList_WithSearch(p_modelState, searchGroup, displayKeyList, sqlOrderByClause, customDropDownSearchGroup)
    End Function

    ''' <summary>
    ''' Runs with a connection, transaction and privileges supplied by the caller. It calls
    ''' MyBase.DoList directly, so this class's DoList override is skipped: the load-on-demand flag
    ''' stays, and no captions or dropdown tables are added.
    ''' </summary>
    Friend Sub DoListForServerAction(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Common.Privileges, ByVal p_connection As DbConnection, ByVal p_transaction As DbTransaction)
        Connection = p_connection
        Transaction = p_transaction
        m_UserPrivs = p_userPrivs
        MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' Captions on the first table of the model state's dataset are set from the flag. For example,
    ''' True gives "Service Type" and "Service Name", and False gives "Equipment Type" and
    ''' "Equipment Name". The two remaining captions come from field names with underscores turned
    ''' into spaces. The dataset and all four columns must exist, or the lookups fail.
    ''' </summary>
    Private Overloads Sub SetBillableCostTypeNameCaption(ByVal p_modelState As Utilities.ModelState, ByVal isServiceType As Boolean)
        Dim _costCaption As String
        If isServiceType Then
            _costCaption = "Service"
        Else
            _costCaption = "Equipment"
        End If

        Dim ds = CType(p_modelState.HashTable("DataSet"), DataSet)

        ds.Tables(0).Columns(Schema.View.ConfigurationPackageItemList.AdditionalFields.BillableCostTypeGUID.ToString()).Caption = _costCaption & " Type"
        ds.Tables(0).Columns(Schema.ConfigurationPackageItems.Fields.EquipmentServiceMainGUID.ToString()).Caption = _costCaption & " Name"

        ds.Tables(0).Columns(Schema.View.ConfigurationPackageItemList.AdditionalFields.PartNameGUID.ToString()).Caption = Replace(Schema.EquipmentServiceMain.Fields.Subcost_Name.ToString(), "_", Space(1))
        ds.Tables(0).Columns(Schema.ConfigurationPackageItems.Fields.EquipmentServiceItemGUID.ToString()).Caption = Replace(Schema.EquipmentServiceItem.Fields.Entity_Name.ToString(), "_", Space(1))
    End Sub

    ''' <summary>
    ''' The stored flag means "is equipment", so it is negated before being passed as isServiceType.
    ''' A stored True therefore yields "Equipment" captions. If the key is missing, the captions are
    ''' left as they are.
    ''' </summary>
    Private Overloads Sub SetBillableCostTypeNameCaption(ByVal p_modelState As Utilities.ModelState)
        Dim stType = Schema.EquipmentServiceType.Fields.Equipment_Or_Service_Type.ToString()
        If p_modelState.HashTable.Contains(stType) Then
            Dim _isEquip As Boolean = CType(p_modelState.HashTable(stType), Boolean)
            SetBillableCostTypeNameCaption(p_modelState, Not _isEquip)
        End If
    End Sub

    ''' <summary>
    ''' An existing dataset always takes priority. Without one, the cost type key is checked before
    ''' the billable entry key, so a model state that carries both gets the equipment-field
    ''' dropdowns. A model state with neither key raises an exception.
    ''' </summary>
    Private Sub GetDropdown(ByVal p_modelState As Utilities.ModelState)
        If p_modelState.HashTable.Contains("DataSet") Then
            GetDropdown_ForDataset(p_modelState, CType(p_modelState.HashTable("DataSet"), DataSet))
        Else
            Dim stEquipField As String = Schema.View.ConfigurationPackageItemList.AdditionalFields.BillableCostTypeGUID.ToString()
            Dim stItemField As String = Schema.ConfigurationPackageItems.Fields.EquipmentServiceMainGUID.ToString()
            If p_modelState.HashTable.Contains(stEquipField) Then
                GetDropdown_ForEquipmentFields(p_modelState)
            ElseIf p_modelState.HashTable.Contains(stItemField) Then
                GetDropdown_ForBillableItem(p_modelState)
            Else
                Throw New Exception("There is no dropdown manager defined for the specified column")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The inventory policy is resolved in two scalar lookups. The billable entry's GUID gives its
    ''' EquipmentServiceTypeGUID, and that type's GUID gives its Inventory_Policy, which is cast to
    ''' the enum. One helper created with no connection is shared by both lookups and by the builder
    ''' that follows.
    ''' </summary>
    Private Sub GetDropdown_ForBillableItem(ByVal p_modelState As Utilities.ModelState)
        Dim stEntityGuid As String = Schema.ConfigurationPackageItems.Fields.EquipmentServiceMainGUID.ToString()
        Dim entityGuid As Guid = CType(p_modelState.HashTable(stEntityGuid), Guid)

        Dim schEquip As New Schema.EquipmentServiceMain()
        Dim helper As New DAO.DAOHelper(Nothing, Nothing, Nothing)
        Dim equipGuid As Guid = CType(ExecuteScalarByRecord(helper, schEquip.TableName, schEquip.Fn(Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), _
                                          entityGuid, "GUID", False), Guid)

        Dim schType As New Schema.EquipmentServiceType()
        Dim oPolicy = ExecuteScalarByRecord(helper, schType.TableName, schType.Fn(Schema.EquipmentServiceType.Fields.Inventory_Policy, False), _
                                          equipGuid, "GUID", False)
        Dim policy As Schema.EquipmentServiceType.InventoryPolicy = CType(oPolicy, Schema.EquipmentServiceType.InventoryPolicy)

        ' Only Manage_Total_Quantity goes to the availability-view builder. Shared and every other
        ' policy go to the same builder, which itself tells Shared apart.
        Select Case policy
            Case Schema.EquipmentServiceType.InventoryPolicy.Manage_Total_Quantity
                GetDropdown_ForBillableItem_ManageEachItemPolicy(p_modelState, policy, entityGuid, helper)
            Case Schema.EquipmentServiceType.InventoryPolicy.Shared
                GetDropdown_ForBillableItem_OtherPolicy(p_modelState, policy, entityGuid, helper)
            Case Else
                GetDropdown_ForBillableItem_OtherPolicy(p_modelState, policy, entityGuid, helper)
        End Select
    End Sub

    ''' <summary>
    ''' Offers the items of one billable entry from the availability view, with the item Guid as the
    ''' value and Equipment_or_Service_ID as the display text. The model state must hold a Guid
    ''' under the EquipmentServiceItemGUID key, because that value is cast without a check.
    ''' </summary>
    Private Sub GetDropdown_ForBillableItem_ManageEachItemPolicy(ByVal p_modelState As Utilities.ModelState, ByVal policy As Schema.EquipmentServiceType.InventoryPolicy, ByVal equipGuid As Guid, ByVal helper As DAO.DAOHelper)
        Dim availView As New Schema.View.EquipmentServiceItemAvailability()

        Dim cb As DAOHelper.DAOCommandBuilder = DAO.DropDowns.BuildGenericDropdownSelectSql(helper, availView.Fn(Schema.EquipmentServiceItem.Fields.Guid), {availView.Fn(Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID)}, availView.ViewName, True)

        Dim packItemGuid As Guid = CType(p_modelState.HashTable(Schema.ConfigurationPackageItems.Fields.EquipmentServiceItemGUID.ToString()), Guid)
        Dim packEntityName As String = Schema.View.ConfigurationPackageItemList.AdditionalFields.Configuration_Package_Items_Guid.ToString()
        Dim entityName As Object = p_modelState.HashTable(packEntityName)

        Dim srchGrp As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        Dim entityNameGrp As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        entityNameGrp.AddItemToSearch(New Utilities.Search.Item(availView.Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID), "=", equipGuid, System.Data.DbType.Guid))
        ' When the package items Guid is empty, the Package condition is left out, and items are
        ' filtered by billable entry alone.
        If Not Utilities.GuidHelper.IsGuidValueEmpty(entityName) Then
            'Add billable item if exists in package item and entity type is not yet updated
            entityNameGrp.AddItemToSearch(New Utilities.Search.Item(availView.Fn(Schema.EquipmentServiceItem.Fields.Package), "=", CType(entityName, Guid), System.Data.DbType.Guid))
        End If

        srchGrp.AddGroupToSearch(entityNameGrp)

        'Get all available items (that were not already used in a package)
        Dim dupeNamesGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])
        ' An item qualifies if no package item uses it yet, or if it is the row's current item.
        ' This keeps the current selection in the list when it is already taken.
        dupeNamesGroup.AddItemToSearch(New Utilities.Search.Item(availView.FnAdditional(Schema.View.EquipmentServiceItemAvailability.AdditionalFields.Configuration_Package_Items_Guid), " IS ", System.DBNull.Value, System.Data.DbType.Guid))
        dupeNamesGroup.AddItemToSearch(New Utilities.Search.Item(availView.Fn(Schema.EquipmentServiceItem.Fields.Guid), "=", packItemGuid, System.Data.DbType.Guid))

        srchGrp.AddGroupToSearch(dupeNamesGroup)

        cb.AddWhereClauseFromSearchGroup(srchGrp, True)

        Dim retDS As New DataSet
        ' The result table is named for the Equipment_or_Service_ID dropdown, and the new dataset
        ' replaces any "DataSet" entry in the model state.
        helper.FillDataset(retDS, cb.BuildDbCommand(True), DropDowns.DropDownTableName(Schema.View.EquipmentServiceItemList.Fields.Equipment_or_Service_ID.ToString()), True)

        'Add a blank option for NONE
        FillMissingDataValueField(retDS.Tables(0), "(none)")
        p_modelState.HashTable("DataSet") = retDS
    End Sub

    ''' <summary>
    ''' Under the Shared policy, the dropdown also shows Entity_Guid, Serial_Number and
    ''' Suggested_Sell beside Equipment_or_Service_ID. Every other policy shows the ID alone. Rows
    ''' are always limited to the given billable entry.
    ''' </summary>
    Private Sub GetDropdown_ForBillableItem_OtherPolicy(ByVal p_modelState As Utilities.ModelState, ByVal policy As Schema.EquipmentServiceType.InventoryPolicy, ByVal equipGuid As Guid, ByVal helper As DAO.DAOHelper)
        Dim schInv As New Schema.EquipmentServiceItem()

        Dim cb As DAOHelper.DAOCommandBuilder
        If policy = Schema.EquipmentServiceType.InventoryPolicy.Shared Then
            cb = DAO.DropDowns.BuildGenericDropdownSelectSql(helper, schInv.Fn(Schema.EquipmentServiceItem.Fields.Guid, False), {schInv.Fn(Schema.EquipmentServiceItem.Fields.Entity_Guid, False), schInv.Fn(Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID, False), schInv.Fn(Schema.EquipmentServiceItem.Fields.Serial_Number, False), schInv.Fn(Schema.EquipmentServiceItem.Fields.Suggested_Sell, False)}, schInv.TableName, True)
        Else
            cb = DAO.DropDowns.BuildGenericDropdownSelectSql(helper, schInv.Fn(Schema.EquipmentServiceItem.Fields.Guid, False), {schInv.Fn(Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID, False)}, schInv.TableName, True)
        End If

        Dim packGuid As Object = p_modelState.HashTable(Schema.View.ConfigurationPackageItemList.AdditionalFields.Configuration_Package_Items_Guid.ToString())

        Dim serGrp As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        serGrp.AddItemToSearch(New Utilities.Search.Item(schInv.Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID, False), "=", equipGuid, System.Data.DbType.Guid))

        ' With a package items Guid, only items assigned to that package or to no package are
        ' offered. With an empty one, every item of the billable entry is offered, whatever its
        ' package.
        If Not Utilities.GuidHelper.IsGuidValueEmpty(packGuid) Then
            Dim packGuidValue = CType(packGuid, Guid)
            Dim dupeNamesGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])
            dupeNamesGroup.AddItemToSearch(New Utilities.Search.Item(schInv.Fn(Schema.EquipmentServiceItem.Fields.Package, False), "=", packGuidValue, System.Data.DbType.Guid))
            dupeNamesGroup.AddItemToSearch(New Utilities.Search.Item(schInv.Fn(Schema.EquipmentServiceItem.Fields.Package, False), " IS ", System.DBNull.Value, System.Data.DbType.Guid))

            serGrp.AddGroupToSearch(dupeNamesGroup)
        End If

        cb.AddWhereClauseFromSearchGroup(serGrp, True)

        Dim retDS As New DataSet
        helper.FillDataset(retDS, cb.BuildDbCommand(True), DropDowns.DropDownTableName(Schema.View.EquipmentServiceItemList.Fields.Equipment_or_Service_ID.ToString()), True)

        'Add a blank option for NONE
        FillMissingDataValueField(retDS.Tables(0), "(none)")
        p_modelState.HashTable("DataSet") = retDS
    End Sub

    ''' <summary>
    ''' Both helpers read the package Guid from the "GUID" key of the model state. Each one adds
    ''' tables under a different dropdown name, which keeps the table names in the dataset distinct.
    ''' </summary>
    Private Sub GetDropdown_ForDataset(ByVal p_modelState As Utilities.ModelState, ByVal ds As DataSet)
        GetDropdown_ForDataset_BillableCostGUID(p_modelState, ds)
        GetDropdown_ForDataset_BillableItemGUID(p_modelState, ds)
    End Sub

    ''' <summary>
    ''' The lookup table is renamed to the dropdown name derived from the column before it is added.
    ''' Adding a second table with the same name to one dataset fails, so each column may be applied
    ''' only once. The main grid is taken to be Tables(0), so lookup tables are only ever appended
    ''' after it.
    ''' </summary>
    Private Sub GetDropdown_ForDataset_ApplyDropdown(ByVal ds As DataSet, ByVal dtDropTable As DataTable, ByVal columnNameNeedingDropdown As String)
        dtDropTable.TableName = DropDowns.DropDownTableName(columnNameNeedingDropdown)

        ds.Tables.Add(dtDropTable)
        Dim dtMain As DataTable = ds.Tables(0)
        Display.Properties.ColumnIsDropdown(dtMain.Columns(columnNameNeedingDropdown)) = True
    End Sub

    ''' <summary>
    ''' Two lookup tables are built from the same package-scoped view with their key fields swapped.
    ''' Each ends up with ValueKEY, DataVALUE and one column renamed to a caption. The first feeds
    ''' the EquipmentServiceMainGUID column, and the second feeds PartNameGUID.
    ''' </summary>
    Private Sub GetDropdown_ForDataset_BillableCostGUID(ByVal p_modelState As Utilities.ModelState, ByVal ds As DataSet)
        Dim schDropCost As New Schema.View.PackageBillableCostDropdown()

        Dim dtMain As DataTable = ds.Tables(0)

        Dim packageGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim dtSubcost As DataTable = GetDropdown_ForDataset_BillableCostGUID_BuildTable(p_modelState, ds, schDropCost, schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.Service_Cost_GUID), packageGUID)
        Dim dtServiceCost As DataTable = GetDropdown_ForDataset_BillableCostGUID_BuildTable(p_modelState, ds, schDropCost, schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.GUID), packageGUID)

        ' The main column's caption, falling back to its column name when empty, becomes both the
        ' visible caption of the first table's value column and the column name of the matching
        ' field in the second table.
        Dim stSubCostCaption = dtMain.Columns(Schema.ConfigurationPackageItems.Fields.EquipmentServiceMainGUID.ToString()).Caption
        If stSubCostCaption = String.Empty Then
            stSubCostCaption = dtMain.Columns(Schema.ConfigurationPackageItems.Fields.EquipmentServiceMainGUID.ToString()).ColumnName
        End If
        dtSubcost.Columns(schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.Service_Cost_GUID)).Caption = stSubCostCaption
        ' The caption is assigned before the rename, so the readable caption survives while the
        ' column is renamed to the DataVALUE name the dropdown expects.
        dtSubcost.Columns(schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.Service_Cost_GUID)).ColumnName = "DataVALUE"
        dtServiceCost.Columns(schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.Service_Cost_GUID)).ColumnName = stSubCostCaption

        Dim stBillCaption = Replace(Schema.View.PackageBillableCostDropdown.Fields.GUID.ToString(), "_", Space(1))
        dtServiceCost.Columns(schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.GUID)).Caption = stBillCaption
        dtServiceCost.Columns(schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.GUID)).ColumnName = "DataVALUE"
        dtSubcost.Columns(schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.GUID)).ColumnName = stBillCaption

        GetDropdown_ForDataset_ApplyDropdown(ds, dtSubcost, Schema.ConfigurationPackageItems.Fields.EquipmentServiceMainGUID.ToString())

        ' The "(none)" option is added only to the PartNameGUID lookup table. The
        ' EquipmentServiceMainGUID lookup table gets no blank choice.
        FillMissingDataValueField(dtServiceCost, "(none)")
        GetDropdown_ForDataset_ApplyDropdown(ds, dtServiceCost, Schema.View.ConfigurationPackageItemList.AdditionalFields.PartNameGUID.ToString())
    End Sub

    ''' <summary>
    ''' Selects Package_Billable_Item_Guid, whichField and the other of the two GUID fields, in that
    ''' order, filtered to one package and sorted by whichField. Passing Service_Cost_GUID gives
    ''' Service_Cost_GUID, then GUID; passing GUID gives GUID, then Service_Cost_GUID. The first
    ''' column is renamed ValueKEY, and the caller renames the rest.
    ''' </summary>
    Private Function GetDropdown_ForDataset_BillableCostGUID_BuildTable(ByVal p_modelState As Utilities.ModelState, ByVal ds As DataSet,
                                                                        ByVal schDropCost As Schema.View.PackageBillableCostDropdown,
                                                                        ByVal whichField As String, ByVal packageGUID As Guid) As DataTable
        'BillableCostGUID
        Dim helpDrop As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cb As New DAOHelper.DAOCommandBuilder(helpDrop)
        cb.AddRawSQLText("SELECT ")
        cb.AddRawSQLText(schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.Package_Billable_Item_Guid))
        cb.AddCommaToSQLText()

        Dim whichNameField As String
        If whichField = schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.Service_Cost_GUID) Then
            whichNameField = schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.GUID)
        Else
            whichNameField = schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.Service_Cost_GUID)
        End If

        cb.AddRawSQLText(whichField)
        cb.AddCommaToSQLText()
        cb.AddRawSQLText(whichNameField)
        cb.AddRawSQLText(" FROM ")
        cb.AddRawSQLText(schDropCost.ViewName)

        Dim srchGrp As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        srchGrp.AddItemToSearch(New Utilities.Search.Item(schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.PackageGUID), "=", packageGUID, System.Data.DbType.Guid))

        ' The WHERE clause must come between FROM and ORDER BY, so the raw SQL pieces are appended
        ' in this exact order.
        cb.AddWhereClauseFromSearchGroup(srchGrp, True)

        cb.AddRawSQLText(" ORDER BY ")
        cb.AddRawSQLText(whichField)

        Dim dtSubcost As DataTable = helpDrop.FillDataTable(cb.BuildDbCommand(True), schDropCost.ViewName, False, False)
        dtSubcost.Columns(schDropCost.Fn(Schema.View.PackageBillableCostDropdown.Fields.Package_Billable_Item_Guid)).ColumnName = "ValueKEY"
        Return dtSubcost
    End Function

    ''' <summary>
    ''' Entities billable in the package become the lookup table for the EquipmentServiceItemGUID
    ''' column, with a "(none)" choice added.
    ''' </summary>
    Private Sub GetDropdown_ForDataset_BillableItemGUID(ByVal p_modelState As Utilities.ModelState, ByVal ds As DataSet)
        Dim schDropItem As New Schema.View.PackageBillableItemDropdown()

        Dim packageGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim dtSubcost As DataTable = GetDropdown_ForDataset_BillableItemGUID_BuildTable(p_modelState, ds, schDropItem, packageGUID)
        FillMissingDataValueField(dtSubcost, "(none)")

        GetDropdown_ForDataset_ApplyDropdown(ds, dtSubcost, Schema.ConfigurationPackageItems.Fields.EquipmentServiceItemGUID.ToString())
    End Sub


    ''' <summary>
    ''' Selects Equipment_Service_Main_GUID as ValueKEY and Entity_Name as DataVALUE from the
    ''' package billable item view for one package, sorted by entity name.
    ''' </summary>
    Private Function GetDropdown_ForDataset_BillableItemGUID_BuildTable(ByVal p_modelState As Utilities.ModelState, ByVal ds As DataSet,
                                                                        ByVal schDropItem As Schema.View.PackageBillableItemDropdown,
                                                                        ByVal PackageGUID As Guid) As DataTable
        Dim helpDrop As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cb As New DAOHelper.DAOCommandBuilder(helpDrop)
        cb.AddRawSQLText("SELECT ")
        cb.AddRawSQLText(schDropItem.Fn(Schema.View.PackageBillableItemDropdown.Fields.Equipment_Service_Main_GUID))
        cb.AddCommaToSQLText()
        cb.AddRawSQLText(schDropItem.Fn(Schema.View.PackageBillableItemDropdown.Fields.Entity_Name))
        cb.AddRawSQLText(" FROM ")
        cb.AddRawSQLText(schDropItem.ViewName)

        Dim srchGrp As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        srchGrp.AddItemToSearch(New Utilities.Search.Item(schDropItem.Fn(Schema.View.PackageBillableItemDropdown.Fields.PackageGUID), "=", PackageGUID, System.Data.DbType.Guid))

        cb.AddWhereClauseFromSearchGroup(srchGrp, True)

        cb.AddRawSQLText(" ORDER BY ")
        cb.AddRawSQLText(schDropItem.Fn(Schema.View.PackageBillableItemDropdown.Fields.Entity_Name))

        Dim dtSubcost As DataTable = helpDrop.FillDataTable(cb.BuildDbCommand(True), schDropItem.ViewName, True, False)
        dtSubcost.Columns(schDropItem.Fn(Schema.View.PackageBillableItemDropdown.Fields.Equipment_Service_Main_GUID)).ColumnName = "ValueKEY"
        dtSubcost.Columns(schDropItem.Fn(Schema.View.PackageBillableItemDropdown.Fields.Entity_Name)).ColumnName = "DataVALUE"
        Return dtSubcost
    End Function

    ''' <summary>
    ''' Builds a new dataset with two lookup tables for the given cost type. The first lists
    ''' Equipment_or_Service_Name, then Part_Name. The second lists them in reverse order and also
    ''' gets a "(none)" choice. This dataset replaces any "DataSet" entry in the model state.
    ''' </summary>
    Private Sub GetDropdown_ForEquipmentFields(ByVal p_modelState As Utilities.ModelState)
        Dim retDS As New DataSet

        Dim schBillCost As New Schema.EquipmentServiceMain()
        Dim fnSvcCost = schBillCost.Fn(Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name, False)
        Dim fnSubCost = schBillCost.Fn(Schema.EquipmentServiceMain.Fields.Part_Name, False)

        Dim dtMain As DataTable = GetDropdown_ForEquipmentFields_BuildTable(p_modelState, schBillCost, fnSvcCost, fnSubCost)
        retDS.Tables.Add(dtMain)

        Dim dtSub As DataTable = GetDropdown_ForEquipmentFields_BuildTable(p_modelState, schBillCost, fnSubCost, fnSvcCost)
        FillMissingDataValueField(dtSub, "(none)")
        retDS.Tables.Add(dtSub)

        p_modelState.HashTable("DataSet") = retDS
    End Sub

    ''' <summary>
    ''' Rows are EquipmentServiceMain entries whose type equals the BillableCostTypeGUID from the
    ''' model state. Each row carries the two name fields in the given order plus Is_Tax and
    ''' Tax_Calculation_Type.
    ''' </summary>
    Private Function GetDropdown_ForEquipmentFields_BuildTable(ByVal p_modelState As Utilities.ModelState, ByVal schBillCost As Schema.EquipmentServiceMain,
                                                                ByVal fnFirstField As String, ByVal fnSecondField As String) As DataTable
        Dim stEquipField As String = Schema.View.ConfigurationPackageItemList.AdditionalFields.BillableCostTypeGUID.ToString()
        Dim equipGuid As Guid = CType(p_modelState.HashTable(stEquipField), Guid)

        Dim helper As New DAO.DAOHelper(Nothing, Nothing, Nothing)
        Dim cbData As DAOHelper.DAOCommandBuilder =
                    DropDowns.BuildGenericDropdownSelectSql(helper, "GUID", _
                                                            {fnFirstField, fnSecondField,
                                                             schBillCost.Fn(Schema.EquipmentServiceMain.Fields.Is_Tax, False), schBillCost.Fn(Schema.EquipmentServiceMain.Fields.Tax_Calculation_Type, False)},
                                                            schBillCost.TableName, True)

        Dim serGrp As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        serGrp.AddItemToSearch(New Utilities.Search.Item(schBillCost.Fn(Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID, False), "=", equipGuid, System.Data.DbType.Guid))
        cbData.AddWhereClauseFromSearchGroup(serGrp, True)

        Dim schPack As New Schema.View.ConfigurationPackageItemList()
        Dim colName As String
        ' The table name is chosen from the first field. A name-first query feeds the
        ' EquipmentServiceMainGUID column, and any other order feeds PartNameGUID.
        If fnFirstField = schBillCost.Fn(Schema.EquipmentServiceMain.Fields.Equipment_or_Service_Name, False) Then
            colName = schPack.Fn(Schema.ConfigurationPackageItems.Fields.EquipmentServiceMainGUID, False)
        Else
            colName = Schema.View.ConfigurationPackageItemList.AdditionalFields.PartNameGUID.ToString()
        End If

        Return helper.FillDataTable(cbData.BuildDbCommand(True), DropDowns.DropDownTableName(colName), True, False)
    End Function

End Class
