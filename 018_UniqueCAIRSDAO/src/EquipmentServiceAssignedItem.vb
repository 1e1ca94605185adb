Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common

Public Class EquipmentServiceAssignedItem
    Inherits DAOBase

    Public Delegate Sub DoAsyncImport()
    Dim m_ModelState As Utilities.ModelState
    Dim m_BeginTime As Date
    Dim m_EndTime As Date
    Private m_ErrorMessage As String = ""
    ''' <summary>
    ''' This is shared by all instances and is only ever set to True, in Settings. Once any
    ''' construction sees dynamic menus, every instance takes the dynamic paths.
    ''' </summary>
    Private Shared m_DynamicBilling As Boolean

    Private schBAS As New Schema.BilledAssignment
    Private fldGUID As String = schBAS.Fn(Schema.BilledAssignment.Fields.GUID)
    Private fldParentGUID As String = schBAS.Fn(Schema.BilledAssignment.Fields.ParentGUID)
    Private fldName As String = schBAS.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)
    Private fldType As String = schBAS.Fn(Schema.BilledAssignment.Fields.ITEM_TYPE)
    Private fldInstDate As String = schBAS.Fn(Schema.BilledAssignment.Fields.INSTALL_DATE)
    Private fldDelDate As String = schBAS.Fn(Schema.BilledAssignment.Fields.DELETE_DATE)
    Private fldSiteGUID As String = schBAS.Fn(Schema.BilledAssignment.Fields.SiteGUID)
    Private schCall As New Schema.CallRecord
    Private fldExtension As String = schCall.Fn(Schema.CallRecord.Fields.Extension)

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' This must be Shared because it runs inside the MyBase.New argument, before any instance
    ''' field exists. It sets m_DynamicBilling, which the list class choice below depends on.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim newDAOHelper As DAOBaseHelper

        Dim objBilling = New CAIRS.Common.SysSettings.ValueHelper.OfficialBillingSystem
        If objBilling.ShowDynamicMenus Then
            m_DynamicBilling = True
        End If

        newDAOHelper = New DAOBaseHelper(New Common.Actions.EquipmentServiceAssignedItem, "Equipment or Service Assignment")
        ' Rows are sorted by ENABLED in descending order, so rows with the higher flag value are
        ' listed first.
        newDAOHelper.PrimarySortField = Schema.EquipmentServiceAssignedItem.Fields.ENABLED.ToString() & " DESC"
        newDAOHelper.SourceSchema = New Schema.EquipmentServiceAssignedItem
        ' Assigned items are children of a billed assignment through this field.
        newDAOHelper.ParentGuidFieldName = Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID.ToString()

        newDAOHelper.Displays.InsertUpdate = "EquipmentServiceAssignedItem.List"

        If m_DynamicBilling Then
            newDAOHelper.Displays.ListClass = New Display.Keys.EquipmentServiceAssignedItem.DisplayDynamic
        Else
            newDAOHelper.Displays.ListClass = New Display.Keys.EquipmentServiceAssignedItem.DisplayList
        End If

        ' This must come after ListClass is set, because the list key is taken from it.
        newDAOHelper.Displays.List = newDAOHelper.Displays.ListClass.DisplayKey

        Return newDAOHelper
    End Function

    ''' <summary>
    ''' Action keys are compared as exact strings. Any other key goes to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "EquipmentServiceAssignedItem.LIST.GetDropdown"
                GetDropdown(p_modelState)
            Case "EquipmentServiceAssignedItem.UPDATE.FixDeleteDate"
                AddMissingDeleteDateOfOleBilledAssignment()
            Case "EquipmentServiceAssignedItem.LIST.FindEquipmentOrServicesWithoutCoveringAccount"
                FindEquipmentOrServicesWithoutCoveringAccount(p_modelState)
            Case "EquipmentServiceAssignedItem.LIST.ByNumber"
                ' ByNumber always uses the non-dynamic loader, whatever the billing setting.
                ' DynamicByNumber always uses the dynamic one.
                DoListByNumber(p_modelState, False)
            Case "EquipmentServiceAssignedItem.LIST.Dynamic"
                DoList(p_modelState)
            Case "EquipmentServiceAssignedItem.LIST.DynamicByNumber"
                DoListByNumber(p_modelState, True)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoListDynamicByNumber(p_modelState As Utilities.ModelState)
        Dim getGuidSingleList As List(Of Guid)
        Dim singleDataTable As DataTable
        Dim singleDataSet As DataSet
        Dim dspBlank As Display.Interfaces.DisplayItemBase
        Dim myDropdown As DropDowns

        'To be more efficient, load the BilledAssignmentRecordGUID if it doesn't have a value or a 
        'zero'd out guid.
        BilledAssignmentAccount.DoListCallNumber_LoadOrCreateBilledAssignmentRecordGuids(p_modelState)

        'Get the GUID value of the call-center number
        getGuidSingleList = BilledAssignmentAccount.DoListCallNumber_GetNumberGuids(p_modelState)

        'Get a data table with just the schema.
        singleDataTable = DoListByNumber_GetSchema(p_modelState)

        'Load the data from where the value is getGuidSingleList
        Using loader As New Helpers.DAOCore.Billing.LoadEquipmentServicesForAssignment
            loader.LoadTableMultipleValues(getGuidSingleList, singleDataTable)
        End Using

        singleDataSet = singleDataTable.DataSet

        'Remove the dropdown tables which were copied from the original DataSet
        'and place a new instance in the dataset.
        RemoveDropdownTablesFromDataset(singleDataSet, True)

        dspBlank = m_settings.Displays.ListClass

        'Build the dropdown
        myDropdown = New DropDowns(singleDataSet, singleDataTable.TableName, m_UserPrivs, p_modelState)
        myDropdown.BuildDropDown(dspBlank.DisplayKey, dspBlank.GetSchema, Nothing, Nothing, p_modelState, singleDataTable.TableName, False)

        DoList_AfterListEquipment(p_modelState)
    End Sub

    ''' <summary>
    ''' The order matters. Record GUIDs are created first so the number GUIDs can be found. The
    ''' schema-only table must exist before the loader fills it. Dropdown tables are rebuilt after
    ''' loading.
    ''' </summary>
    Private Sub DoListByNumber(p_modelState As Utilities.ModelState, isDynamic As Boolean)
        Dim getGuidSingleList As List(Of Guid)
        Dim singleDataTable As DataTable
        Dim singleDataSet As DataSet
        Dim dspBlank As Display.Interfaces.DisplayItemBase
        Dim myDropdown As DropDowns

        'To be more efficient, load the BilledAssignmentRecordGUID if it doesn't have a value or a 
        'zero'd out guid.
        BilledAssignmentAccount.DoListCallNumber_LoadOrCreateBilledAssignmentRecordGuids(p_modelState)

        'Get the GUID value of the call-center number
        getGuidSingleList = BilledAssignmentAccount.DoListCallNumber_GetNumberGuids(p_modelState)

        'Get a data table with just the schema.
        singleDataTable = DoListByNumber_GetSchema(p_modelState)

        'Load the data from where the value is getGuidSingleList
        If isDynamic Then
            Using loader As New Helpers.DAOCore.Billing.LoadEquipmentServicesForAssignmentDynamic
                loader.LoadTableMultipleValues(getGuidSingleList, singleDataTable)
            End Using
        Else
            Using loader As New Helpers.DAOCore.Billing.LoadEquipmentServicesForAssignment
                loader.LoadTableMultipleValues(getGuidSingleList, singleDataTable)
            End Using
        End If

        ' The loader fills the table in place, so its DataSet is the one returned by
        ' DoListByNumber_GetSchema.
        singleDataSet = singleDataTable.DataSet

        'Remove the dropdown tables which were copied from the original DataSet
        'and place a new instance in the dataset.
        RemoveDropdownTablesFromDataset(singleDataSet, True)

        dspBlank = m_settings.Displays.ListClass

        'Build the dropdown
        myDropdown = New DropDowns(singleDataSet, singleDataTable.TableName, m_UserPrivs, p_modelState)
        myDropdown.BuildDropDown(dspBlank.DisplayKey, dspBlank.GetSchema, Nothing, Nothing, p_modelState, singleDataTable.TableName, False)

        ' This needs "DataSet" in the model state, which DoListByNumber_GetSchema stored there, so
        ' GetDropdown takes the dataset path instead of throwing.
        DoList_AfterListEquipment(p_modelState)
    End Sub

    Private Function DoListByNumber_GetSchema(p_modelState As Utilities.ModelState) As DataTable
        ' A separate ModelState keeps these schema-only filters out of the caller's state.
        Dim stateHash = New Utilities.ModelState(m_settings.Actions.ListKey)
        Dim singleDataSet As DataSet
        Dim singleDataTable As DataTable

        'Retrieve the schema by passing a false record GUID.  Set the appropriate behaviors.
        stateHash.HashTable("GUID") = Guid.Empty
        stateHash.HashTable("LoadOnDemand_Request") = True
        stateHash.HashTable("SearchController_UseSearchOnDemand") = True

        'Only retrieve schema from Number Plan records.   This forces the system to retrieve only the schema and not data.
        stateHash.HashTable(Schema.BilledAssignment.Fields.ITEM_TYPE.ToString) = DTO.Table.BilledAssignment.ItemType.Number

        MyBase.DoList(stateHash)

        'Get a reference to the DatsSet and DataTable generated by this call.
        singleDataSet = stateHash.HashTable("DataSet")
        singleDataTable = singleDataSet.Tables(0)

        'Set the DataSet back in the original p_ModelState so other operations still work.
        p_modelState.HashTable("DataSet") = singleDataSet

        Return singleDataTable
    End Function

    ''' <summary>
    ''' The Friend overloads below set m_UserPrivs first because the list depends on it.
    ''' </summary>
    Private Sub ListByImportProject(ByVal p_modelState As Utilities.ModelState, Optional ByVal isPrjLevel As Boolean = True)
        If isPrjLevel Then
            DoList(p_modelState, New Display.Keys.EquipmentServiceAssignedItem.DisplayImportProject, True)
        Else
            DoList(p_modelState, New Display.Keys.EquipmentServiceAssignedItem.DisplayImportProjectFileLevel, True)
        End If
    End Sub

    Friend Sub ListByImportProject(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Privileges, Optional ByVal isPrjLevel As Boolean = True)
        m_UserPrivs = p_userPrivs
        ListByImportProject(p_modelState, isPrjLevel)
    End Sub

    Friend Sub ListByImportProjectGroup(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Privileges)
        m_UserPrivs = p_userPrivs
        DoList(p_modelState, New Display.Keys.EquipmentServiceAssignedItem.DisplayImportProjectGroupLevel, True)
    End Sub

    ''' <summary>
    ''' Import-only setup runs after the base has built the DataSet and is skipped for every other
    ''' caller.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim schemaBAS As Schema.BilledAssignment
        Dim dtEquipAssigned As DataTable
        Dim schemaEQIAS As Schema.EquipmentServiceAssignedItem
        Dim dropDownTable As DataTable
        Dim newDropdown As DropdownHelper

        MyBase.DoInsertBegin(p_modelState)

        If Not p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
            Return
        End If

        dtEquipAssigned = DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables(0)

        ' The return policy and inventory policy columns are shown for imports.
        Display.Properties.ColumnVisible(dtEquipAssigned.Columns(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.RETURN_POLICY.ToString()), True) = True
        Display.Properties.ColumnVisible(dtEquipAssigned.Columns(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.Inventory_Policy.ToString()), True) = True

        schemaBAS = New Schema.BilledAssignment
        schemaEQIAS = New Schema.EquipmentServiceAssignedItem

        With dtEquipAssigned.Columns(schemaEQIAS.Fn(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID))
            ' The billed assignment GUID column is shown under the billed assignment name caption,
            ' because it is displayed as a dropdown.
            .Caption = Utilities.StringManip.FormatVariableNameForDisplay(schemaBAS.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name))
        End With

        CAIRS.Common.Display.Properties.ColumnIsDropdown(dtEquipAssigned.Columns(schemaEQIAS.Fn(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID))) = True

        ' This empty dropdown table uses the ValueKEY and DataVALUE column names that every
        ' dropdown table in this class uses.
        dropDownTable = New DataTable(CAIRS.Common.Display.Properties.DropDownTableName(schemaEQIAS.Fn(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID)))

        dropDownTable.Columns.Add("ValueKEY")
        dropDownTable.Columns.Add("DataVALUE")
        DirectCast(p_modelState.HashTable("DataSet"), System.Data.DataSet).Tables.Add(dropDownTable)

        ''Add the new col and set its field caption, allowdbnull property.
        dtEquipAssigned.Columns.Add(schemaBAS.Fn(Schema.BilledAssignment.Fields.ITEM_TYPE))

        With dtEquipAssigned.Columns(schemaBAS.Fn(Schema.BilledAssignment.Fields.ITEM_TYPE))
            .Caption = Utilities.StringManip.FormatVariableNameForDisplay(schemaBAS.Fn(Schema.BilledAssignment.Fields.ITEM_TYPE))
            .AllowDBNull = False
        End With

        'Set the dropdown value for item type. 
        CAIRS.Common.Display.Properties.ColumnIsDropdown(dtEquipAssigned.Columns(schemaBAS.Fn(Schema.BilledAssignment.Fields.ITEM_TYPE))) = True
        newDropdown = New DropdownHelper()
        ' The item type choices come straight from the ItemType enum.
        DirectCast(p_modelState.HashTable("DataSet"), System.Data.DataSet).Tables.Add(newDropdown.BuildEnumDropdown(schemaBAS.Fn(Schema.BilledAssignment.Fields.ITEM_TYPE), GetType(DTO.Table.BilledAssignment.ItemType)))
    End Sub

    ''' <summary>
    ''' This calls MyBase.DoList directly, so the dynamic loading and the dropdown building in this
    ''' class's DoList override do not run.
    ''' </summary>
    Friend Sub DoListForServerAction(p_modelState As Utilities.ModelState, p_userPrivs As Privileges, p_connection As System.Data.Common.DbConnection, p_transaction As System.Data.Common.DbTransaction)
        Connection = p_connection
        Transaction = p_transaction
        m_UserPrivs = p_userPrivs
        MyBase.DoList(p_modelState)
    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        Dim eqiasGUID As Guid
        Dim ds As DataSet
        Dim dt As DataTable
        Dim guidList As List(Of Guid)

        MyBase.DoList(p_modelState)

        ' Under dynamic billing, extra data is loaded into table 0 for the single GUID in the
        ' model state.
        If m_DynamicBilling Then
            eqiasGUID = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
            ds = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

            dt = ds.Tables(0)

            guidList = New List(Of Guid)
            guidList.Add(eqiasGUID)
            Using myLoader As New Helpers.DAOCore.Billing.LoadEquipmentServicesForAssignmentDynamic
                myLoader.LoadTableMultipleValues(guidList, dt)
            End Using
        End If

        DoList_AfterListEquipment(p_modelState)
    End Sub

    ''' <summary>
    ''' Captions must be set before GetDropdown, because the cost dropdown copies the
    ''' BILLABLE_ITEM_NAME caption.
    ''' </summary>
    Private Sub DoList_AfterListEquipment(p_modelState As Utilities.ModelState)
        Dim objServiceMain As EquipmentServiceMain

        objServiceMain = New EquipmentServiceMain
        objServiceMain.LoadBillableCostTypeTable(p_modelState)

        SetBillableCostTypeNameCaption(p_modelState)

        GetDropdown(p_modelState)
    End Sub

    Private Sub SetBillableCostTypeNameCaption(ByVal p_modelState As Utilities.ModelState, ByVal isServiceType As Boolean?)
        Dim ds As DataSet
        Dim str As String

        ' Example: IS_SERVICE True gives the captions "Service Type" and "Service Name". No value
        ' gives "Equipment or Service Type". The unit caption becomes "UNIT OF MEASURE".
        If Not isServiceType.HasValue Then
            str = "Equipment or Service"
        ElseIf isServiceType.Value Then
            str = "Service"
        Else
            str = "Equipment"
        End If

        ds = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        ds.Tables(0).Columns(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_COST_TYPE_NAME.ToString()).Caption = String.Format("{0} Type", str)
        ds.Tables(0).Columns(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_ITEM_NAME.ToString()).Caption = String.Format("{0} Name", str)
        ds.Tables(0).Columns(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_COST_UNIT_OF_MEASURE.ToString()).Caption = Replace(Common.Schema.EquipmentServiceMain.Fields.UNIT_OF_MEASURE.ToString(), "_", Space(1))
    End Sub

    Private Sub SetBillableCostTypeNameCaption(ByVal p_modelState As Utilities.ModelState)
        Dim keyname As String = Common.Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString()

        Dim isService As Boolean?

        ' When no Boolean comes back, the combined "Equipment or Service" captions are used.
        isService = Utilities.ConvHelper.TryBoolean(p_modelState.HashTable(keyname))
        SetBillableCostTypeNameCaption(p_modelState, isService)
    End Sub

    Friend Sub GetDropdown_ForServerAction(p_modelState As Utilities.ModelState, p_userPrivs As Privileges)
        m_UserPrivs = p_userPrivs
        GetDropdown(p_modelState)
    End Sub

    ''' <summary>
    ''' With a DataSet present, dropdowns are built for every row of a list. Otherwise a single cell
    ''' is being edited, and the key in the model state picks the dropdown. The name key wins when
    ''' both keys are present.
    ''' </summary>
    Friend Sub GetDropdown(p_modelState As Utilities.ModelState)
        If p_modelState.HashTable.Contains("DataSet") Then
            GetDropdown_ForDataset(p_modelState, DirectCast(p_modelState.HashTable("DataSet"), DataSet))
            Return
        End If

        Dim eqTypeTextField As String = Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_COST_TYPE_NAME.ToString()
        Dim nameFieldText As String = Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_ITEM_NAME.ToString()

        If p_modelState.HashTable.Contains(nameFieldText) Then
            'When editing name, we must show a dropdown of the extended fields.
            GetDropdown_ForBillableItem(p_modelState)
        ElseIf p_modelState.HashTable.Contains(eqTypeTextField) Then
            'When editing this field, we must show a dropdown of the extended fields.
            GetDropdown_ForEquipmentFields(p_modelState)
        Else
            Throw New Exception("There is no dropdown manager defined for the specified column")
        End If
    End Sub

    ''' <summary>
    ''' Put together the dropdown for the billable cost (item).
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks>
    ''' If the GUID of cost type is known, show a dropdown of the items of that cost type
    ''' according to its inventory policy.
    ''' </remarks>
    Private Sub GetDropdown_ForBillableItem(p_modelState As Utilities.ModelState)
        Dim objEmptyEquipAssigned As New View.EquipmentServiceItemAssignedList
        Dim billTypeGuid As Guid
        Dim billCostGuid As Guid
        Dim billCurrentItemGuid As Guid

        billTypeGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable(objEmptyEquipAssigned.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_ITEM_NAME)))
        billCostGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable(objEmptyEquipAssigned.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_COST_TYPE_NAME)))
        billCurrentItemGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable(objEmptyEquipAssigned.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_ITEM_GUID)))

        If billTypeGuid = Guid.Empty Then
            'Show a dropdown of all billable items when no item type is selected OR
            'when an item type is selected but no billable cost entry is present.
            Dim operation As Common.Helpers.DAOCore.Billing.Inventory.Dropdown.BaseBillableCostOnly = Nothing
            Try
                'Dropdown list for when the billable cost type is not selected is based solely on the serial number regardless of billing system.
                If billCostGuid = Guid.Empty Then
                    operation = New Common.Helpers.DAOCore.Billing.Inventory.Dropdown.AllTypesBySerialNumber(m_DynamicBilling)
                Else
                    operation = New Common.Helpers.DAOCore.Billing.Inventory.Dropdown.BySerialNumber(m_DynamicBilling)
                End If
                ' The resulting DataSet replaces anything stored under "DataSet".
                Dim dt As DataTable = operation.FillDataTable(billCostGuid, billCurrentItemGuid, objEmptyEquipAssigned.Fn(Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID))
                Dim ds As New DataSet
                ds.Tables.Add(dt)
                p_modelState.HashTable("DataSet") = ds
            Finally
                ' The operation is disposed even when FillDataTable throws.
                Utilities.ObjectHelper.DisposeExistingObject(operation)
            End Try
        Else
            Dim util = New DAOHelper
            Dim policy As Schema.EquipmentServiceType.InventoryPolicy
            policy = GetInventoryPolicyForEquipment(util, billTypeGuid, billCostGuid)

            ' All three branches call the same builder. The policy only changes the query inside
            ' it.
            Select Case policy
                Case Schema.EquipmentServiceType.InventoryPolicy.Restrict_by_Total_Quantity
                    GetDropdown_ForBillableItem_OtherPolicy(p_modelState, policy, billTypeGuid, util)
                Case Schema.EquipmentServiceType.InventoryPolicy.Manage_Total_Quantity
                    GetDropdown_ForBillableItem_OtherPolicy(p_modelState, policy, billTypeGuid, util)
                Case Else
                    'The default is the Non-SWM policy.
                    GetDropdown_ForBillableItem_OtherPolicy(p_modelState, policy, billTypeGuid, util)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' When costTypeGuid is empty, the type is looked up from the billable cost first. If it is
    ''' still empty, 0 is returned as the policy.
    ''' </summary>
    Friend Function GetInventoryPolicyForEquipment(p_daohelper As DAOHelper, billCostGuid As Guid, costTypeGuid As Guid) As Schema.EquipmentServiceType.InventoryPolicy
        Dim schBilledItems = New Schema.EquipmentServiceMain
        Dim schItemTypes As Schema.EquipmentServiceType
        Dim policyResult As Object
        Dim newType As Object

        If costTypeGuid = Guid.Empty Then
            'Get the missing Guid.
            newType = ExecuteScalarByRecord(p_daohelper, schBilledItems.TableName,
                           schBilledItems.Fn(Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID), billCostGuid, "GUID", False)

            costTypeGuid = CType(newType, Guid)
        End If

        If costTypeGuid.Equals(Guid.Empty) Then
            Return 0
        End If

        schItemTypes = New Schema.EquipmentServiceType
        policyResult = ExecuteScalarByRecord(p_daohelper, schItemTypes.TableName,
                       schItemTypes.Fn(Schema.EquipmentServiceType.Fields.INVENTORY_POLICY), costTypeGuid, "GUID", False)

        Return CType(CByte(policyResult), Schema.EquipmentServiceType.InventoryPolicy)
    End Function

    ''' <summary>
    ''' Generate dropdown for the given policy type.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <param name="policy"></param>
    ''' <param name="equipGuid"></param>
    ''' <param name="helper"></param>
    ''' <remarks>
    ''' Also used for when the billed cost type policy is known but no items are yet shown, eg. new insert.
    ''' </remarks>
    Private Sub GetDropdown_ForBillableItem_OtherPolicy(p_modelState As Utilities.ModelState, policy As Schema.EquipmentServiceType.InventoryPolicy,
                                                        equipGuid As Guid, helper As DAOHelper)
        Dim schBilledItems = New Schema.EquipmentServiceItem
        Dim mySql As DAOHelper.DAOCommandBuilder
        Dim selectCols As String()
        Dim currentItemGuid As Guid

        'Leave TotalQuantityAvailable out of the select statement when inventory policy is "NotApplicable".
        If policy = Schema.EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity Then
            selectCols = {schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID),
                          schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.Serial_Number),
                          schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.PartNumber)}
        Else
            selectCols = {schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.Equipment_or_Service_ID),
                          schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.Serial_Number),
                          schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.PartNumber),
                          schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.Total_Quantity_Available)}
        End If
        mySql = DropDowns.BuildGenericDropdownSelectSql(helper, schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.GUID),
                                                        selectCols, schBilledItems.TableName, True)
        currentItemGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable(View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_ITEM_GUID.ToString()))

        'Add in the search criteria based on the policy.
        Dim gNewSearch = New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        gNewSearch.AddItemToSearch(New Utilities.Search.Item(schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID), "=", equipGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))

        ' Under TotalAvailable, only items with stock left are offered.
        If policy = Schema.EquipmentServiceType.InventoryPolicy.Restrict_by_Total_Quantity Then
            gNewSearch.AddItemToSearch(New Utilities.Search.Item(schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.Total_Quantity_Available), ">", 0, DbType.Decimal, "", Utilities.Search.SimpleSqlFunctionType.None))
        End If

        'Add the current item, if it has a value, and tie the two search groups together as an OR. 
        If currentItemGuid <> Guid.Empty Then
            Dim gOREQId = New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])

            gOREQId.AddItemToSearch(New Utilities.Search.Item(schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceAssignedItemGUID), "=", currentItemGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            gOREQId.AddItemToSearch(New Utilities.Search.Item(schBilledItems.Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceAssignedItemGUID), " IS ", DBNull.Value, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            gNewSearch.AddGroupToSearch(gOREQId)
        End If

        'Add the search group to the list and re-fetch the reader
        mySql.AddWhereClauseFromSearchGroup(gNewSearch, True)

        Dim dsEquip = New DataSet
        Dim cmd As System.Data.Common.DbCommand = mySql.BuildDbCommand(True)
        ' The table is named for the Name column's dropdown, following the naming rule of
        ' DropDowns.DropDownTableName.
        helper.FillDataset(dsEquip, cmd, DropDowns.DropDownTableName(View.EquipmentServiceItemList.Fields.Equipment_or_Service_ID.ToString()), True)
        Dim dt = dsEquip.Tables(0)

        FillMissingDataValueField(dt, "(none)")
        p_modelState.HashTable("DataSet") = dsEquip
    End Sub

    Private Sub GetDropdown_ForDataset(p_modelState As Utilities.ModelState, ds As DataSet)
        GetDropdown_ForDataset_BillableCostGUID(p_modelState, ds)
        GetDropdown_ForDataset_BillableItemGUID(p_modelState, ds)
    End Sub

    ''' <summary>
    ''' Several billed assignments can feed the same column. A second Tables.Add with the same name
    ''' would throw, so a second table is merged into the first instead.
    ''' </summary>
    Private Sub GetDropdown_ForDataset_ApplyDropdown(ds As DataSet, dtDropTable As DataTable, columnNameNeedingDropdown As String)
        Dim dtDropDatasetTable As DataTable

        dtDropTable.TableName = DropDowns.DropDownTableName(columnNameNeedingDropdown)

        dtDropDatasetTable = ds.Tables(dtDropTable.TableName)
        If dtDropDatasetTable Is Nothing Then
            ds.Tables.Add(dtDropTable)
        Else
            dtDropDatasetTable.Merge(dtDropTable)
        End If

        'Set the column to dropdown
        Dim dtAssetLocation As DataTable = ds.Tables(0)
        Dim billedAssignmentRecordGUIDCol As DataColumn = dtAssetLocation.Columns(columnNameNeedingDropdown)
        CAIRS.Common.Display.Properties.ColumnIsDropdown(billedAssignmentRecordGUIDCol) = True
    End Sub

    Private Sub GetDropdown_ForDataset_BillableCostGUID(p_modelState As Utilities.ModelState, ds As DataSet)
        Dim billTypeGuid As Guid

        ' A "GUID" in the model state means one billed assignment. When it is empty, the GUIDs are
        ' taken from the rows.
        billTypeGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        If billTypeGuid = Guid.Empty Then
            Dim dt = ds.Tables(0)
            Dim dcBilledAssignmentGUID As DataColumn = dt.Columns(Common.Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID.ToString())
            Dim oldBillTypeGuid As Guid = Guid.Empty

            For Each dr As DataRow In dt.Rows
                'Determine the value of the billed cost type GUID.
                billTypeGuid = Utilities.GuidHelper.ObjectToGuid(dr(dcBilledAssignmentGUID))

                ' Only a repeat of the previous row's GUID is skipped. A GUID that comes back
                ' after a different one is queried and merged again. Starting from Guid.Empty also
                ' skips leading rows that have no billed assignment.
                If billTypeGuid = oldBillTypeGuid Then
                    Continue For
                End If
                oldBillTypeGuid = billTypeGuid

                'Build the dropdown.
                GetDropdown_ForDataset_BillableCostGUID_ByBilledAssignment(p_modelState, ds, billTypeGuid)
            Next
        Else
            GetDropdown_ForDataset_BillableCostGUID_ByBilledAssignment(p_modelState, ds, billTypeGuid)
        End If
    End Sub

    Private Sub GetDropdown_ForDataset_BillableCostGUID_ByBilledAssignment(p_modelState As Utilities.ModelState, ds As DataSet, billedAssnGUID As Guid)
        Dim schBillCostMain = New Schema.View.EquipmentServiceMainDropdown
        Dim schBillCostMainDynamic = New Schema.View.EquipmentServiceMainDropdownDynamic
        Dim dt = ds.Tables(0)
        Dim valTable As DataTable
        Dim namTable As DataTable
        Dim dropDownTextCaption As String

        'Get the value and name tables.
        If m_DynamicBilling Then
            valTable = GetDropdown_ForDataset_BillableCostGUID_BuildTable(p_modelState, ds, schBillCostMainDynamic.ViewName, schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Equipment_Name), billedAssnGUID)
            namTable = GetDropdown_ForDataset_BillableCostGUID_BuildTable(p_modelState, ds, schBillCostMainDynamic.ViewName, schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Part_Name), billedAssnGUID)
        Else
            valTable = GetDropdown_ForDataset_BillableCostGUID_BuildTable(p_modelState, ds, schBillCostMain.ViewName, schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Equipment_Name), billedAssnGUID)
            namTable = GetDropdown_ForDataset_BillableCostGUID_BuildTable(p_modelState, ds, schBillCostMain.ViewName, schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Part_Name), billedAssnGUID)
        End If

        'Rename Value to the caption in the other table.
        '  other table would be actually the name column as it is an extension
        '  from the other schema.
        dropDownTextCaption = dt.Columns(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_ITEM_NAME.ToString()).Caption
        If dropDownTextCaption = String.Empty Then
            dropDownTextCaption = dt.Columns(Common.Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_ITEM_NAME.ToString()).ColumnName
        End If
        ' The caption is set before the rename. Once set explicitly, a caption no longer follows
        ' ColumnName.
        valTable.Columns(schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Equipment_Name)).Caption = dropDownTextCaption
        valTable.Columns(schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Equipment_Name)).ColumnName = "DataVALUE"

        ' when editing a cell, for unit name, set the caption to DataValue
        namTable.Columns(schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Equipment_Name)).ColumnName = dropDownTextCaption
        Dim dropDownValueCaption As String = Replace(Schema.View.EquipmentServiceMainDropdown.Fields.Part_Name.ToString(), "_", Space(1))
        'when editing a cell, for unit of measure set the caption to DataValue.
        namTable.Columns(schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Part_Name)).Caption = dropDownValueCaption
        namTable.Columns(schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Part_Name)).ColumnName = "DataVALUE"

        ' when creating a new row for unit of measure, when save, server throws exception, as the dataset already contains the UNIT_OF_MEASURE column.
        ' to fix the exception,  rename unit of measure column name to actual unit of measure value.
        valTable.Columns(schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Part_Name)).ColumnName = dropDownValueCaption

        'Apply the dropdown to the column.
        GetDropdown_ForDataset_ApplyDropdown(ds, valTable, Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_ITEM_NAME.ToString())
        FillMissingDataValueField(namTable, "(none)")
        GetDropdown_ForDataset_ApplyDropdown(ds, namTable, Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_COST_UNIT_OF_MEASURE.ToString())

    End Sub

    Private Function GetDropdown_ForDataset_BillableCostGUID_BuildTable(p_modelState As Utilities.ModelState, ds As DataSet, viewName As String, whichField As String, billedAssnGUID As Guid) As DataTable
        Dim qrySum As DAOHelper.DAOCommandBuilder
        Dim helper = New DAOHelper
        qrySum = New DAOHelper.DAOCommandBuilder(helper)
        Dim schBillCostMain = New Schema.View.EquipmentServiceMainDropdown
        Dim qryField1 As String = schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.GUID)
        Dim qryField2 As String

        'Set the other field.
        If whichField = schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Equipment_Name) Then
            qryField2 = schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Part_Name)
        Else
            qryField2 = schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.Equipment_Name)
        End If

        'Create the query.
        'Retrieve value and name from the view service main dropdown
        qrySum.AddRawSQLText("SELECT ")
        qrySum.AddRawSQLText(qryField1)
        qrySum.AddCommaToSQLText()
        qrySum.AddRawSQLText(whichField)
        qrySum.AddCommaToSQLText()
        qrySum.AddRawSQLText(qryField2)
        qrySum.AddRawSQLText(" FROM ")
        qrySum.AddRawSQLText(viewName)

        'Where 
        Dim myWhereGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        myWhereGroup.AddItemToSearch(New Utilities.Search.Item(schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.BilledAssignmentGUID), "=", billedAssnGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        qrySum.AddWhereClauseFromSearchGroup(myWhereGroup, True)

        'Sort by the requested field.
        qrySum.AddRawSQLText(" ORDER BY ")
        qrySum.AddRawSQLText(whichField)

        ' the table returned by the query will be like below.
        ' guid    CircuitNumber    UnitOfMeasur
        ' x1       Cricuit          c1
        ' x2       S2000 Switch     Switch
        Dim dtDropTable As DataTable = helper.FillDataTable(qrySum.BuildDbCommand(True), schBillCostMain.ViewName, True, False)

        ' rename the guid column name to ValueKEY.
        dtDropTable.Columns(schBillCostMain.Fn(Schema.View.EquipmentServiceMainDropdown.Fields.GUID)).ColumnName = "ValueKEY"
        Return dtDropTable
    End Function

    Private Sub GetDropdown_ForDataset_BillableItemGUID(p_modelState As Utilities.ModelState, ds As DataSet)
        Dim billTypeGuid As Guid

        billTypeGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        If billTypeGuid = Guid.Empty Then
            Dim dt = ds.Tables(0)
            Dim dc As DataColumn = dt.Columns(Common.Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID.ToString())
            Dim oldBillTypeGuid As Guid = Guid.Empty

            For Each dr As DataRow In dt.Rows
                'Determine the value of the billed cost type GUID.
                billTypeGuid = Utilities.GuidHelper.ObjectToGuid(dr(dc))

                If billTypeGuid = oldBillTypeGuid Then
                    Continue For
                End If
                oldBillTypeGuid = billTypeGuid

                'Build the dropdown.
                GetDropdown_ForDataset_BillableItemGUID_ByBilledAssignment(p_modelState, ds, billTypeGuid)
            Next
        Else
            GetDropdown_ForDataset_BillableItemGUID_ByBilledAssignment(p_modelState, ds, billTypeGuid)
        End If
    End Sub

    Private Sub GetDropdown_ForDataset_BillableItemGUID_ByBilledAssignment(p_modelState As Utilities.ModelState, ds As DataSet, billedAssnGUID As Guid)
        Dim schBillItemGrid = New Schema.View.EquipmentServiceItemDropdown

        Dim dtDropTable = GetDropdown_ForDataset_BillableItemGUID_BuildTable(p_modelState, ds, schBillItemGrid, billedAssnGUID)

        FillMissingDataValueField(dtDropTable, "(none)")
        GetDropdown_ForDataset_ApplyDropdown(ds, dtDropTable, Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID.ToString())
    End Sub

    Private Function GetDropdown_ForDataset_BillableItemGUID_BuildTable(p_modelState As Utilities.ModelState, ds As DataSet,
                                                        schDropItem As View.EquipmentServiceItemDropdown, billedAssnGUID As Guid) As DataTable
        Dim helper = New DAOHelper
        Dim command = New DAOHelper.DAOCommandBuilder(helper)

        command.AddRawSQLText("SELECT ")
        command.AddRawSQLText(schDropItem.Fn(View.EquipmentServiceItemDropdown.Fields.GUID))
        command.AddCommaToSQLText()
        command.AddRawSQLText(schDropItem.Fn(View.EquipmentServiceItemDropdown.Fields.Equipment_or_Service_ID))
        command.AddCommaToSQLText()
        command.AddRawSQLText(schDropItem.Fn(View.EquipmentServiceItemDropdown.Fields.Serial_Number))
        command.AddCommaToSQLText()
        command.AddRawSQLText(schDropItem.Fn(View.EquipmentServiceItemDropdown.Fields.TotalQuantityAvailable))
        command.AddRawSQLText(" FROM ")
        command.AddRawSQLText(schDropItem.ViewName)

        Dim myWhereClause = New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        myWhereClause.AddItemToSearch(New Utilities.Search.Item(schDropItem.Fn(View.EquipmentServiceItemDropdown.Fields.BilledAssignmentGUID), "=", billedAssnGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        command.AddWhereClauseFromSearchGroup(myWhereClause, True)

        command.AddRawSQLText(" ORDER BY ")
        command.AddRawSQLText(schDropItem.Fn(View.EquipmentServiceItemDropdown.Fields.Equipment_or_Service_ID))
        Dim dtDropTable As DataTable = helper.FillDataTable(command.BuildDbCommand(True), schDropItem.ViewName, True, False)
        ' SerialNumber and TotalQuantityAvailable stay as extra columns next to ValueKEY and
        ' DataVALUE.
        dtDropTable.Columns(schDropItem.Fn(View.EquipmentServiceItemDropdown.Fields.GUID)).ColumnName = "ValueKEY"
        dtDropTable.Columns(schDropItem.Fn(View.EquipmentServiceItemDropdown.Fields.Equipment_or_Service_ID)).ColumnName = "DataVALUE"

        Return dtDropTable
    End Function

    Private Sub GetDropdown_ForEquipmentFields(p_modelState As Utilities.ModelState)
        ''Get the dropdown values
        Dim isManageByIndividualItem = Utilities.ConvHelper.TryBoolean(p_modelState.HashTable("BilledAssignment_UseNewDropdown"), False)
        Dim objEmptyEquipAssigned As New View.EquipmentServiceItemAssignedList
        Dim billTypeGuid As Guid
        Dim billCostGuid As Guid

        billTypeGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable(objEmptyEquipAssigned.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_COST_TYPE_NAME)))
        billCostGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable(objEmptyEquipAssigned.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_ITEM_GUID)))

        Dim dsEqpmntAssigned = New DataSet
        Dim dropByName As Common.Helpers.DAOCore.Billing.Inventory.Dropdown.BaseBillableCostOnly = Nothing
        Dim dropByUnit As Common.Helpers.DAOCore.Billing.Inventory.Dropdown.BaseBillableCostOnly = Nothing
        Try
            If Not isManageByIndividualItem Then
                dropByName = New Common.Helpers.DAOCore.Billing.Inventory.Dropdown.BillableCostByPartName(m_DynamicBilling)
                dropByUnit = New Common.Helpers.DAOCore.Billing.Inventory.Dropdown.BillableCostByEquipmentName(m_DynamicBilling)
            Else
                If billTypeGuid = Guid.Empty Then
                    dropByName = New Common.Helpers.DAOCore.Billing.Inventory.Dropdown.AllTypesByPartNameWithSerialNumber(m_DynamicBilling)
                    dropByUnit = New Common.Helpers.DAOCore.Billing.Inventory.Dropdown.AllTypesByEquipmentNameWithSerialNumber(m_DynamicBilling)
                Else
                    dropByName = New Common.Helpers.DAOCore.Billing.Inventory.Dropdown.ByPartNameWithSerialNumber(m_DynamicBilling)
                    dropByUnit = New Common.Helpers.DAOCore.Billing.Inventory.Dropdown.ByEquipmentNameWithSerialNumber(m_DynamicBilling)
                End If
            End If

            ' The part-name list fills the unit column and the equipment-name list fills the item
            ' name column.
            dsEqpmntAssigned.Tables.Add(dropByName.FillDataTable(billTypeGuid, billCostGuid, objEmptyEquipAssigned.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_COST_UNIT_OF_MEASURE)))
            dsEqpmntAssigned.Tables.Add(dropByUnit.FillDataTable(billTypeGuid, billCostGuid, objEmptyEquipAssigned.FnAdditional(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.BILLABLE_ITEM_NAME)))

        Finally
            Utilities.ObjectHelper.DisposeExistingObject(dropByName)
            Utilities.ObjectHelper.DisposeExistingObject(dropByUnit)
        End Try

        p_modelState.HashTable("DataSet") = dsEqpmntAssigned
    End Sub

    Friend Sub DoInsertFromServer(p_modelState As Utilities.ModelState, p_userPrivs As Privileges,
                                   p_connection As System.Data.Common.DbConnection, p_transaction As System.Data.Common.DbTransaction)
        Connection = p_connection
        Transaction = p_transaction
        m_UserPrivs = p_userPrivs

        ' Without a transaction, the full DoInsert runs: the ITEM_TYPE column is dropped, missing
        ' serial items are created and accounts are validated. With a caller's transaction, only
        ' the stock update and the insert run.
        If p_transaction Is Nothing Then
            DoInsert(p_modelState)
        Else
            DoUpdateDTOInventory(p_modelState, False)
        End If
    End Sub

    Private Sub DoUpdateDTOInventory(ByVal p_modelState As Utilities.ModelState, ByVal recordExists As Boolean)
        DoUpdateDTOInventoryBase(Of DTO.View.EquipmentServiceItemAssignedList.DTOBasic)(p_modelState, recordExists)
    End Sub

    Private Sub DoUpdateDTOInventoryBase(Of DTOTYPE As {New, DTO.IBillableItemAssignedBase})(ByVal p_modelState As Utilities.ModelState, ByVal recordExists As Boolean)
        Dim dsEQIAS As DataSet
        Dim dtoTools As CoreBase.DTO.Transfer.TransferFromDataSet(Of DTOTYPE)
        Dim dtoList As List(Of DTOTYPE)

        dsEQIAS = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        dtoTools = New CoreBase.DTO.Transfer.TransferFromDataSet(Of DTOTYPE)
        ' The original values must be captured before the current values are transferred, because
        ' the quantity math compares the two.
        GetDTOListOfOriginalNonAddedItems(dsEQIAS, dtoTools)

        dtoList = dtoTools.TransferFromDataSet(dsEQIAS)

        ' With no connection from a caller, the row writes and all stock changes run in one new
        ' transaction. If anything throws before CommitTransaction, that transaction is not
        ' committed.
        If Connection Is Nothing Then
            Using cnx = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralConnectionManager(CoreBase.Root.DAOCore.ConnectionInitializationBehavior.BeginTransaction, Nothing)
                ManageInventoryQuantity_UseDTO(dtoList, p_modelState, recordExists, cnx)
                cnx.CommitTransaction()
            End Using
        Else
            ' This joins the connection and transaction that DoInsertFromServer or
            ' DoListForServerAction stored on the instance.
            Using cnx = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralConnectionManager(Connection, Transaction)
                ManageInventoryQuantity_UseDTO(dtoList, p_modelState, recordExists, cnx)
                cnx.CommitTransaction()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Keyed by the assigned row GUID. The value holds the original billable item GUID, the
    ''' original quantity and the original delete date. It is rebuilt on every save by
    ''' GetDTOListOfOriginalNonAddedItems and read by ManageInventoryQuantity_UseDTO.
    ''' </summary>
    Private m_dictOriginalQuantity As IDictionary(Of Guid, Tuple(Of Guid, Decimal?, Date?))

    ''' <summary>
    ''' Only the original row versions are collected. Added rows have no original version, so new
    ''' rows start from an original quantity of 0.
    ''' </summary>
    Private Sub GetDTOListOfOriginalNonAddedItems(Of DTOTYPE As {New, DTO.IBillableItemAssignedBase})(dsBilledAssn As DataSet, dtoListBilledAssignment As CoreBase.DTO.Transfer.TransferFromDataSet(Of DTOTYPE))
        Dim dtoListDeleted As List(Of DTOTYPE)
        Dim dtoListDetached As List(Of DTOTYPE)
        Dim dtoListModified As List(Of DTOTYPE)
        Dim dtoListUnchanged As List(Of DTOTYPE)

        m_dictOriginalQuantity = New Dictionary(Of Guid, Tuple(Of Guid, Decimal?, Date?))

        dtoListDeleted = dtoListBilledAssignment.TransferFromDataSet(dsBilledAssn, DataRowState.Deleted, DataRowVersion.Original)
        dtoListDetached = dtoListBilledAssignment.TransferFromDataSet(dsBilledAssn, DataRowState.Detached, DataRowVersion.Original)
        dtoListModified = dtoListBilledAssignment.TransferFromDataSet(dsBilledAssn, DataRowState.Modified, DataRowVersion.Original)
        dtoListUnchanged = dtoListBilledAssignment.TransferFromDataSet(dsBilledAssn, DataRowState.Unchanged, DataRowVersion.Original)

        'Add equipment which was originally assigned to the billed assignment item
        '  but was either modified by a user or deleted by a user.  If it was
        '  deleted and re-added as a new item then the record may not be currently
        '  in the dataset (it is there but it is flagged as "NOT DELETED".
        CreateDictionaryOfOriginalNonAddedItems(dtoListDeleted)
        ' Dictionary.Add throws if the same row GUID shows up in more than one of these lists.
        CreateDictionaryOfOriginalNonAddedItems(dtoListDetached)
        CreateDictionaryOfOriginalNonAddedItems(dtoListModified)
        CreateDictionaryOfOriginalNonAddedItems(dtoListUnchanged)
    End Sub

    Private Sub CreateDictionaryOfOriginalNonAddedItems(Of DTOTYPE As {New, DTO.IBillableItemAssignedBase})(dtoListBilledAssignment As List(Of DTOTYPE))
        If dtoListBilledAssignment.Count <= 0 Then
            Return
        End If

        For Each item In dtoListBilledAssignment
            m_dictOriginalQuantity.Add(item.GUID, Tuple.Create(item.EquipmentServiceItemGUID, item.Quantity, item.DeleteDate))
        Next
    End Sub

    Protected Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As Utilities.ModelState, allowAnyChange As Boolean)
        ' Validation runs before the base write, so an uncovered charge stops the save.
        ValidateNewEquipmentHasAnAccount(p_modelState)

        MyBase.DoUpdate_UpdateData(p_modelState, allowAnyChange)
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(0)
        Dim schBillAss As New Schema.BilledAssignment

        ' Removes the helper column that DoInsertBegin adds for imports.
        If dt.Columns.Contains(schBillAss.Fn(Schema.BilledAssignment.Fields.ITEM_TYPE)) Then
            'Remove ItemType column if present in real table.
            dt.Columns.Remove(schBillAss.Fn(Schema.BilledAssignment.Fields.ITEM_TYPE))
        End If
        Dim helper As New Helpers.Table.Billing.BillableItemAssignedList(dt)

        DoInsert_AddMissingSerialNumbers(helper)

        ValidateNewEquipmentHasAnAccount(p_modelState)

        DoUpdateDTOInventory(p_modelState, False)
    End Sub

    Private Sub DoInsert_AddMissingSerialNumbers(helpAssigned As Helpers.Table.Billing.BillableItemAssignedList)
        Dim allItems As List(Of Helpers.Table.Billing.BillableItemAssignedList.FieldValueClass)

        allItems = helpAssigned.GetAllRowValues()

        Using chkItemExists As New Helpers.DAOCore.Billing.Inventory.BillableItem.SerialNumberExists
            Using newItems As New Helpers.DAOCore.Billing.Inventory.BillableItem.Create
                For Each currItem In allItems
                    ' Rows with no item GUID, and rows whose item already exists, are skipped. Any
                    ' other item GUID gets a default item record under its billable cost, so an
                    ' item row with that GUID exists before stock is adjusted.
                    If currItem.BillableItemGUID = Guid.Empty Then
                        Continue For
                    End If
                    If chkItemExists.Exists(currItem.BillableItemGUID) Then
                        Continue For
                    End If
                    newItems.AddDefaultRecord(currItem.BillableCostGUID, currItem.BillableItemGUID)
                Next
            End Using
        End Using
    End Sub

    Private Sub ValidateNewEquipmentHasAnAccount(p_modelState As Utilities.ModelState)
        Using cmd As New ValidateEquipmentToAccount
            cmd.ValidateEquipmentHasAnAccount(p_modelState)
        End Using
    End Sub

    ''' <summary>
    ''' When a DataSet is present, Return-policy stock is credited back before the base delete runs.
    ''' Without a DataSet, the row is removed directly by GUID and no stock is changed.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        Dim sch = New Schema.View.EquipmentServiceItemAssignedList
        Dim ds As DataSet = DirectCast(p_ModelState.HashTable("DataSet"), DataSet)

        'In a normal application the copy would be available since the user had to 
        '  retrieve it from the library in order to mark it for deletion.
        'However, this part of the system is special because it uses a dropdown
        '  list instead of a grid.  Hence, we have to go back to the database
        '  to get some additional info and see if the item can be removed from inventory.
        If ds IsNot Nothing Then
            ' The work is done on a copy so the caller's DataSet keeps its pending deletions for
            ' MyBase.DoDelete.
            Dim cpyDS = ds.Copy

            'Roll back the changes made in the copy so it now has the original settings
            '  before running the deletion operation.
            cpyDS.RejectChanges()
            Dim dt As DataTable = cpyDS.Tables(0)

            For Each dr As DataRow In dt.Rows
                ' The two policy columns must be present and numeric in each row, because CByte
                ' converts them directly.
                Dim policy As Schema.EquipmentServiceType.InventoryPolicy = CType(CByte(dr(sch.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.Inventory_Policy))), Schema.EquipmentServiceType.InventoryPolicy)
                Dim returnPolicy As DTO.Table.EquipmentServiceMain.ReturnPolicy = CType(CByte(dr(sch.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.RETURN_POLICY))), DTO.Table.EquipmentServiceMain.ReturnPolicy)
                Dim installDate As Object = dr(sch.Fn(Schema.EquipmentServiceAssignedItem.Fields.INSTALL_DATE))

                Dim itemGuid As Guid = CType(dr(sch.Fn(Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)), Guid)
                ' The original quantity is used, and it falls back to 1 when it cannot be read.
                Dim quantityAssigned As Decimal = Utilities.ConvHelper.TryDecimal(dr(sch.Fn(Schema.EquipmentServiceAssignedItem.Fields.Quantity), DataRowVersion.Original), 1)
                'Credit back to the inventory only when the return policy is "RETURN".
                If returnPolicy = DTO.Table.EquipmentServiceMain.ReturnPolicy.Always Then
                    Using cnx = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralConnectionManager(CoreBase.Root.DAOCore.ConnectionInitializationBehavior.BeginTransaction, Nothing)
                        ' Stock is credited only when the install date is missing or is not yet in
                        ' the past. Example: an item installed tomorrow goes back to stock, and an
                        ' item installed yesterday does not.
                        If installDate Is DBNull.Value Then
                            ManageInventoryQuantity_DeductFromInventory_UseDTO(itemGuid, policy, -quantityAssigned, p_ModelState, cnx)
                        ElseIf Not CDate(installDate) < Now Then
                            ManageInventoryQuantity_DeductFromInventory_UseDTO(itemGuid, policy, -quantityAssigned, p_ModelState, cnx)
                        End If
                        cnx.CommitTransaction()
                    End Using
                End If
            Next

            MyBase.DoDelete(p_ModelState)
        Else
            DoDelete_ImportUndo(p_ModelState)
        End If
    End Sub

    Private Sub DoDelete_ImportUndo(ByVal p_ModelState As Utilities.ModelState)
        Dim sch As Schema.EquipmentServiceAssignedItem
        Dim rowCountDeleted As Integer
        Dim h As DAOHelper
        Dim cmd As DAOHelper.DAOCommandBuilder
        Dim dbConn As System.Data.Common.DbConnection

        h = New DAOHelper()

        dbConn = h.DB.CreateConnection()

        cmd = New DAOHelper.DAOCommandBuilder(h)
        sch = New Schema.EquipmentServiceAssignedItem

        'Delete the record.
        cmd = New DAOHelper.DAOCommandBuilder(h)
        cmd.AddRawSQLText("DELETE FROM ")
        cmd.AddRawSQLText(sch.TableName)
        cmd.AddRawSQLText(" WHERE ")
        cmd.AddSQLExpression(sch.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID), "=", Utilities.GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID")), DbType.Guid)

        rowCountDeleted = h.DB.ExecuteNonQuery(cmd.BuildDbCommand(True))

        ' Throws when no row matched, and also when more than one row did.
        If rowCountDeleted <> 1 Then
            Throw New Exception("The Billed Assignment Item record was not found or not deleted.")
        End If

    End Sub

    ''' <summary>
    ''' Adjusts stock for each assigned row, then writes the row itself. A positive change passed to
    ''' ManageInventoryQuantity_DeductFromInventory_UseDTO lowers the item's available total and a
    ''' negative change raises it.
    ''' </summary>
    Private Sub ManageInventoryQuantity_UseDTO(Of DTOTYPE As {New, DTO.IBillableItemAssignedBase})(dtoBilledAssignment As List(Of DTOTYPE), ByVal p_modelState As Utilities.ModelState, ByVal recordExists As Boolean, existingCnx As CoreBase.Root.DAOCore.IConnectionManager)
        Dim policy As Schema.EquipmentServiceType.InventoryPolicy

        For Each itemEquipServ In dtoBilledAssignment
            policy = GetInventoryPolicy(itemEquipServ.EquipmentServiceTypeGUID)

            Dim iGUID As Guid = itemEquipServ.GUID
            Dim billableItemGuid As Guid = itemEquipServ.EquipmentServiceItemGUID
            Dim originalQty As Decimal = 0D
            Dim newQty As Decimal = If(itemEquipServ.Quantity, 0D)
            Dim originalDeleteDate As Date?

            For Each kvp In m_dictOriginalQuantity
                ' We only want the key where the ID is equal to the ID of the record we are working on currently.
                If iGUID = kvp.Key Then
                    ' The original quantity counts only when the row still points at the same
                    ' billable item. Example: the row held item A with quantity 2 and now holds A
                    ' with quantity 5, so 3 are deducted from A. If it now holds item B with
                    ' quantity 5, originalQty stays 0 and all 5 are deducted from B.
                    If billableItemGuid = kvp.Value.Item1 Then
                        originalQty = If(kvp.Value.Item2, 0D)
                    End If
                    ' The original delete date is taken whenever the row GUID matches, even when
                    ' the billable item was changed.
                    originalDeleteDate = kvp.Value.Item3
                End If
            Next

            ' An original delete date in the future does not count as deleted yet, so the row is
            ' handled like a live one.
            If originalDeleteDate IsNot Nothing AndAlso originalDeleteDate >= Now Then
                'The delete date is in the future so ignore the delete date.
                originalDeleteDate = Nothing
            End If

            'This code is being added to handle a delete of the item in a billed assignment from the grid.
            'Because the dropdown editing of the grid will not auto-credit the equipment when deleted
            '  we will also handle that change here.
            'When the item has already been placed in inventory then we will check to see if the
            '  deletion occured within this control or outside of it.
            If IsNothing(originalDeleteDate) Then
                Dim returnPolicy As DTO.Table.EquipmentServiceMain.ReturnPolicy = GetReturnPolicy(itemEquipServ.EquipmentServiceTypeGUID)

                'When the policy is "NOT RETURN" then we can ignore an item in the
                '  billed assignment because it is currently gone.
                If returnPolicy = DTO.Table.EquipmentServiceMain.ReturnPolicy.Always AndAlso itemEquipServ.DeleteDate.HasValue AndAlso itemEquipServ.DeleteDate < Now Then
                    ManageInventoryQuantity_DeductFromInventory_UseDTO(billableItemGuid, policy, -originalQty, p_modelState, existingCnx)
                Else
                    ' An increase is always deducted, whatever the return policy. Example: 2
                    ' becomes 5, so 3 are deducted.
                    If newQty > originalQty Then
                        ManageInventoryQuantity_DeductFromInventory_UseDTO(billableItemGuid, policy, newQty - originalQty, p_modelState, existingCnx)
                    Else
                        'If the quantity of the new item is less
                        '  than the old item then move the additional
                        '  items to be billed to inventory only if
                        '  the RETURN = TRUE, otherwise, the additional
                        '  items would be considered DEPLOYED.
                        'It is also possible if the newQty = oldQty then 
                        '  the same item would have been selected so the
                        '  changed value = 0 so no changes are needed.
                        If returnPolicy = DTO.Table.EquipmentServiceMain.ReturnPolicy.Always Then
                            ManageInventoryQuantity_DeductFromInventory_UseDTO(billableItemGuid, policy, newQty - originalQty, p_modelState, existingCnx)
                        End If
                    End If
                End If
            End If

            Dim dtItem = New DTO.Table.EquipmentServiceAssignedItem.DTOBasic
            Global.Unique.Meta.Tools.Transfer.CopyPropertyValues(itemEquipServ, dtItem)

            ' recordExists is the same for every row in the list: True updates each row and False
            ' inserts each row. Every row is written, whether or not its quantity changed.
            If recordExists Then
                Using undeleteOrm As New CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of DTO.Table.EquipmentServiceAssignedItem.DTOBasic)(existingCnx)
                    undeleteOrm.Update(dtItem)
                End Using
            Else
                Using fnConn As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.EquipmentServiceAssignedItem.DTOBasic)(existingCnx)
                    fnConn.Insert(dtItem)
                End Using
            End If
        Next
    End Sub

    ''' <summary>
    ''' A missing type row or an unreadable value converts to 0, which is then read as that
    ''' InventoryPolicy value. This runs on its own DAO manager, not on the save's connection.
    ''' </summary>
    Private Function GetInventoryPolicy(costTypeGuid As Guid) As Schema.EquipmentServiceType.InventoryPolicy
        Dim schBilledItems = New Schema.EquipmentServiceType
        Dim daoManager As CoreBase.Root.DAOCore.IDAOManager
        Dim builder As CoreBase.Root.DAOCore.ICommandBuilder
        Dim command As System.Data.Common.DbCommand
        Dim intPolicy As Byte

        daoManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        builder = daoManager.CreateCommandBuilder

        builder.AddSelectClause()
        builder.AddRawSQLText(schBilledItems.Fn(Schema.EquipmentServiceType.Fields.INVENTORY_POLICY))
        builder.AddFromClause()
        builder.AddRawSQLText(schBilledItems.TableName)
        builder.AddWhereClause()
        builder.AddSQLExpression(schBilledItems.Fn(Schema.EquipmentServiceType.Fields.GUID), "=", costTypeGuid, DbType.Guid)

        command = builder.BuildDbCommand(True)
        Using command
            intPolicy = Utilities.ConvHelper.TryByte(daoManager.ExecutionManager.ExecuteScalar(command), 0)
            Return CType(intPolicy, Schema.EquipmentServiceType.InventoryPolicy)
        End Using
    End Function

    ''' <summary>
    ''' The value is read from the EquipmentServiceType table and cast to
    ''' DTO.Table.EquipmentServiceMain.ReturnPolicy. A missing type row gives the value 0.
    ''' </summary>
    Private Function GetReturnPolicy(costTypeGuid As Guid) As DTO.Table.EquipmentServiceMain.ReturnPolicy
        Dim schBilledItems = New Schema.EquipmentServiceType
        Dim daoManager As CoreBase.Root.DAOCore.IDAOManager
        Dim builder As CoreBase.Root.DAOCore.ICommandBuilder
        Dim command As System.Data.Common.DbCommand
        Dim intPolicy As Byte

        daoManager = CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        builder = daoManager.CreateCommandBuilder

        builder.AddSelectClause()
        builder.AddRawSQLText(schBilledItems.Fn(Schema.EquipmentServiceType.Fields.RETURN_POLICY))
        builder.AddFromClause()
        builder.AddRawSQLText(schBilledItems.TableName)
        builder.AddWhereClause()
        builder.AddSQLExpression(schBilledItems.Fn(Schema.EquipmentServiceType.Fields.GUID), "=", costTypeGuid, DbType.Guid)

        command = builder.BuildDbCommand(True)
        Using command
            intPolicy = Utilities.ConvHelper.TryByte(daoManager.ExecutionManager.ExecuteScalar(command), 0)
            Return CType(intPolicy, DTO.Table.EquipmentServiceMain.ReturnPolicy)
        End Using
    End Function

    ''' <summary>
    ''' Items whose inventory policy is NotApplicable are never counted, so their stock is left
    ''' alone whatever the change is.
    ''' </summary>
    Private Sub ManageInventoryQuantity_DeductFromInventory_UseDTO(billableItemGUID As Guid, p_policy As Schema.EquipmentServiceType.InventoryPolicy, quantityChangedBy As Decimal, p_modelState As Utilities.ModelState, existingCnx As CoreBase.Root.DAOCore.IConnectionManager)
        If p_policy = Schema.EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity Then
            'If the item is not managed in inventory then 
            '  ignore this save request totally.
            Return
        End If

        Dim lstRelated As List(Of DTO.Table.EquipmentServiceItem.DTOBasic) = Nothing
        Dim sch = New DTO.Table.EquipmentServiceItem.SchemaName

        Using ldr As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.EquipmentServiceItem.DTOBasic)(existingCnx, CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists())
            ldr.SearchGuidFieldName = sch.FnGUID(False)
            lstRelated = ldr.LoadAll(billableItemGUID)
        End Using

        ' If no item record is found for the GUID, nothing is changed and no warning is raised.
        If lstRelated.Count = 0 Then
            Return
        End If

        ManageInventoryQuantity_DeductFromInventory_UseDTOExistingTransation(quantityChangedBy, p_modelState, existingCnx, lstRelated)
    End Sub

    Private Sub ManageInventoryQuantity_DeductFromInventory_UseDTOExistingTransation(quantityChangedBy As Decimal, p_modelState As Utilities.ModelState, cnx As CoreBase.Root.DAOCore.IConnectionManager, lstRelated As List(Of DTO.Table.EquipmentServiceItem.DTOBasic))
        Using updDTO As New CoreBase.Root.DAOCore.DAODataCommand.StandardUpdate(Of DTO.Table.EquipmentServiceItem.DTOBasic)(cnx)
            For Each item In lstRelated
                Dim totalAvailable As Decimal = Utilities.ConvHelper.TryDecimal(item.TotalQuantityAvailable, 0)
                ' Example: 4 available with a change of 6 gives -2. A change of -3, which is a
                ' credit, gives 7.
                Dim newTotalAvailable As Decimal = totalAvailable - quantityChangedBy
                Dim billCostName As String

                billCostName = GetBillableCostEquipmentName_UseDTO(item.EquipmentServiceMainGUID, cnx)

                ' Stock can go below zero. A shortfall only adds a warning, and the negative total
                ' is still written further down.
                If newTotalAvailable < 0 Then
                    AddWarningToModelState(p_modelState, "The save was successful.  However, there are not enough items available to deduct " & quantityChangedBy.ToString() &
                                          " items from " & billCostName & ".  There are currently only " & totalAvailable.ToString() & " items available.")
                Else
                    ' The view is read before this item's new total is written at the end of the
                    ' loop, so the change is taken off the stored figure for the safety stock check.
                    Dim temp = GetTotalQuantityAvailableForManageIndividualItems(item.EquipmentServiceMainGUID, cnx) - quantityChangedBy
                    Dim lowSafetyLevel As Decimal?

                    lowSafetyLevel = GetLowSafetyStockLevel(item.EquipmentServiceMainGUID, cnx)
                    'Check the number of available items against the safety stock limit.
                    If lowSafetyLevel IsNot Nothing AndAlso lowSafetyLevel > temp Then
                        AddWarningToModelState(p_modelState, "The save was successful.  However, the number of items available for " & billCostName & " is below the low safety stock level for this item.")
                    End If
                End If

                ' The new total is written whatever warning was raised above.
                item.TotalQuantityAvailable = newTotalAvailable
                updDTO.Update(item)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Get the TotalQuantityAvailable column from View.EquipmentAndServicesByTotalAvailable
    ''' based on the GUID of an item (EquipmentServiceMainGUID in EquipmentServiceItem table or
    ''' GUID in EquipmentServiceMain table)
    ''' </summary>
    ''' <param name="billCostGuid">
    ''' The GUID of the EquipmentServiceMain or the EquipmentServiceMainGUID 
    ''' in EquipmentServiceItem table.
    ''' </param>
    ''' <param name="cnx"></param>
    ''' <returns></returns>
    Private Function GetTotalQuantityAvailableForManageIndividualItems(billCostGuid As Guid, cnx As CoreBase.Root.DAOCore.IConnectionManager) As Decimal
        Dim schBillCostView As New Schema.View.EquipmentAndServicesByTotalAvailable
        Dim command As CoreBase.Root.DAOCore.ICommandBuilder
        Dim totalAvailable As Decimal

        command = cnx.CreateCommandBuilder

        command.AddSelectClause()
        command.AddTopClause(1)
        command.AddRawSQLText(schBillCostView.Fn(Schema.View.BaseEquipmentAndServicesBelowSafetyStockLevel.Fields.Total_Quantity_Available))
        command.AddFromClause()
        command.AddRawSQLText(schBillCostView.ViewName)
        command.AddWhereClause()
        'Search GUID based on the primary key of the view which is EquipmentServiceMainGUID in the view.
        command.AddSQLExpression(schBillCostView.Fn(Schema.View.BaseEquipmentAndServicesBelowSafetyStockLevel.Fields.GUID), "=", billCostGuid, DbType.Guid)

        Using fn = command.BuildDbCommand(True)
            totalAvailable = Utilities.ConvHelper.TryDecimal(cnx.ExecutionManager.ExecuteScalar(fn), Decimal.Zero)
            Return totalAvailable
        End Using
    End Function

    Private Function GetBillableCostEquipmentName_UseDTO(billCostGuid As Guid, cnx As CoreBase.Root.DAOCore.IConnectionManager) As String
        Using ldr As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.EquipmentServiceMain.DTOBasic)(cnx, CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists())
            Dim item = ldr.ForceLoadDataByGuid(billCostGuid)
            Return item.EquipmentorServiceName
        End Using
    End Function

    ''' <summary>
    ''' Returns Nothing when no safety level is stored, which turns off the low-stock warning.
    ''' </summary>
    Private Function GetLowSafetyStockLevel(billableCostGuid As Guid, cnx As CoreBase.Root.DAOCore.IConnectionManager) As Decimal?
        Dim schBillCost As New Schema.EquipmentServiceMain
        Dim command As CoreBase.Root.DAOCore.ICommandBuilder
        Dim lowLevel? As Decimal

        command = cnx.CreateCommandBuilder

        command.AddSelectClause()
        command.AddTopClause(1)
        command.AddRawSQLText(schBillCost.Fn(Schema.EquipmentServiceMain.Fields.Low_Safety_Stock_Level))
        command.AddFromClause()
        command.AddRawSQLText(schBillCost.TableName)
        command.AddWhereClause()
        command.AddSQLExpression(schBillCost.Fn(Schema.EquipmentServiceMain.Fields.GUID), "=", billableCostGuid, DbType.Guid)

        Using fn = command.BuildDbCommand(True)
            lowLevel = Utilities.ConvHelper.TryDecimal(cnx.ExecutionManager.ExecuteScalar(fn))
            Return lowLevel
        End Using
    End Function

    ''' <summary>
    ''' Updates take the same stock path as inserts, but write each row with an update.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        DoUpdateDTOInventory(p_modelState, True)
    End Sub

    ''' <summary>
    ''' Every billed assignment without a delete date gets today's date unless
    ''' FindTheBilledAssignmentFromAssociateTable returns True.
    ''' </summary>
    Private Sub AddMissingDeleteDateOfOleBilledAssignment()
        Dim h = New DAOHelper
        Dim cmd As DAOHelper.DAOCommandBuilder
        Dim rdr As System.Data.IDataReader
        Dim basGUID As Guid
        Dim basType As Byte
        Dim fromOldBiller As Boolean
        Dim colGUID As Integer
        Dim colType As Integer
        Dim colName As Integer

        cmd = New DAOHelper.DAOCommandBuilder(h)

        '  Select all the records in Billed Assignment where the delete date has no value.
        cmd.AddRawSQLText("SELECT * FROM ")
        cmd.AddRawSQLText(schBAS.TableName & " WHERE " & fldDelDate & " IS NULL ")

        Dim mCmd = cmd.BuildDbCommand(True)
        rdr = h.DB.ExecuteReader(mCmd)
        Try

        'As long as data is returned, for a record with no delete date
        '  get the TYPE of the record and see if it is in the table.
        colGUID = rdr.GetOrdinal(fldGUID)
        colName = rdr.GetOrdinal(fldName)
        colType = rdr.GetOrdinal(fldType)

        While rdr.Read()
            basGUID = rdr.GetGuid(colGUID)
            ' ITEM_TYPE must be stored as a byte for GetByte.
            basType = rdr.GetByte(colType)

            fromOldBiller = FindTheBilledAssignmentFromAssociateTable(basGUID, basType)

            'If oldBiller is false then we need to set the delete date to be equal
            '  to today's date.
            If fromOldBiller = False Then
                'Update the delete date in the original record.
                UpdateDeleteDate(basGUID, Now.Date)
            End If
        End While
        Finally
            rdr.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Get an associate record based on the type of record passed.  Each
    '''  item will correspond to a different account type.
    ''' </summary>
    ''' <param name="p_basGUID"></param>
    ''' <param name="p_basType"></param>
    ''' <returns>True when the record by itself was not found and we
    '''  should use the records delete date.  We will eventually kill
    '''  this table so the delete date will eventually be the only thing
    ''' used.</returns>
    ''' <remarks></remarks>
    Private Function FindTheBilledAssignmentFromAssociateTable(ByVal p_basGUID As Guid, ByVal p_basType As Byte) As Boolean
        Dim sch As Schema.IClsBilledAssignmentAssociationSchema

        ' Any item type code without a case returns True, so those records never get a delete date
        ' here.
        Select Case p_basType
            Case 1  'Circuit
                sch = New Schema.BilledAssignmentCircuitAssoc
            Case 2  'Segment
                sch = New Schema.BilledAssignmentSegmentAssoc
            Case 17 'Network Device
                sch = New Schema.BilledAssignmentNetworkDeviceAssoc
            Case 3  'Setmain
                sch = New Schema.BilledAssignmentSetMainAssoc
            Case 4  'Setbutton
                sch = New Schema.BilledAssignmentSetButtonAssoc
            Case 6  'Org
                sch = New Schema.BilledAssignmentOrgAssoc
            Case 7  'Subscriber
                sch = New Schema.BilledAssignmentSubscriberAssoc
            Case 8  'BAC
                sch = New Schema.BilledAssignmentBACAssoc
            Case 9  'Order
                sch = New Schema.BilledAssignmentOrderAssoc
            Case 11  'General Task
                sch = New Schema.BilledAssignmentGeneralTaskAssoc
            Case 16  'Hardware
                sch = New Schema.BilledAssignmentHardwareAssoc
            Case 14  'Land Radio
                sch = New Schema.BilledAssignmentLandRadioAssoc
            Case 18  'Standard Set Device
                sch = New Schema.BilledAssignmentStandardSetDeviceAssoc
            Case 19  'Bulk Import Project
                sch = New Schema.BilledAssignmentBulkImportProjectAssoc
            Case Else
                Return True
        End Select

        Dim h = New DAOHelper
        Dim cmd As DAOHelper.DAOCommandBuilder
        Dim ds As System.Data.DataSet
        Dim basaColName As String

        cmd = New DAOHelper.DAOCommandBuilder(h)
        basaColName = sch.BilledAssignmentGUIDFieldName

        cmd.AddRawSQLText("SELECT * FROM ")
        cmd.AddRawSQLText(sch.TableName)
        cmd.AddWhereClause()
        cmd.AddSQLExpression(basaColName, "=", p_basGUID, DbType.Guid)

        Dim mCmd = cmd.BuildDbCommand(True)
        ds = h.DB.ExecuteDataSet(mCmd)

        Return Utilities.ADOMod.IsDatasetWithTable(ds)
    End Function

    Private Sub UpdateDeleteDate(ByVal basGuid As Guid, ByVal instDate As Date)
        Dim h As New DAOHelper
        Dim basTable As New Schema.BilledAssignment
        Dim basGuidColName As String = basTable.Fn(Schema.BilledAssignment.Fields.GUID)
        Dim basDelColName As String = basTable.Fn(Schema.BilledAssignment.Fields.DELETE_DATE)
        Dim cmd As DAOHelper.DAOCommandBuilder

        cmd = New DAOHelper.DAOCommandBuilder(h)
        cmd = New DAOHelper.DAOCommandBuilder(h)

        cmd.AddRawSQLText("UPDATE " & basTable.TableName & " SET ")
        cmd.AddSQLExpression(basDelColName, "=", instDate, DbType.DateTime)
        cmd.AddRawSQLText(" WHERE ")
        cmd.AddSQLExpression(basGuidColName, "=", basGuid, DbType.Guid)

        Dim mCmd = cmd.BuildDbCommand(True)
        h.DB.ExecuteNonQuery(mCmd)
    End Sub

    ''' <summary>
    ''' Load all of the equipment from billed assignment that are incorrect 
    ''' because they do not match the associated number.  NOTE: if an update
    ''' is started, then there is no way to stop the process from working.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks>
    ''' 1.  Load all of the equipment with type = equipment.
    ''' 2.  If the name is less than X characters, then check it with the associated number.
    '''     2a. Get the number guid and from that get the dir number.
    '''     2b. If the number guid is empty, then nothing is mapped to this equipment so ignore
    '''     2c. If the number exists but the number has no "number value" then let it go
    '''         because of tied equipment which has no associated number and it is added by the system
    '''         but the number hasn't been added into the system to associate with the equipment.
    '''     2d. Compare the number guid to the value stored in Number Plan Listing or Directory records
    '''     2e. If the existing value is correct then no action will be taken
    '''     2f. If the existing value is incorrect then update the name field with the associated value.
    ''' </remarks>
    Public Sub FixMisMatchBilledAssignment(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Privileges)
        m_UserPrivs = p_userPrivs

        Dim basGUID As Guid
        Dim basName As String
        Dim dirLineGUID As Guid
        Dim numberPlanGUID As Guid
        Dim dirNumber As String
        Dim updateTable As DataTable
        Dim countUpdateFrom As Integer
        Dim updatedRecord As DataRow
        Dim executeCounter As Integer = 0
        Dim totalChildEqp As Integer

        ' The count uses the same Equipment filter as the reader below and sizes the progress log.
        totalChildEqp = GetTotoalNumberOfChildBilledAssignmentWithAccount()

        Dim h = New DAOHelper
        Dim cmd_equipment As DAOHelper.DAOCommandBuilder
        Dim cmd As DAOHelper.DAOCommandBuilder
        Dim rdr As System.Data.IDataReader
        Dim ndxGUID As Integer
        Dim ndxName As Integer

        cmd_equipment = New DAOHelper.DAOCommandBuilder(h)
        cmd = New DAOHelper.DAOCommandBuilder(h)
        '  Select all the records in Billed Assignment where item type = equipment
        cmd_equipment.AddRawSQLText("SELECT * FROM ")
        cmd_equipment.AddRawSQLText(schBAS.TableName & " WHERE ")
        cmd_equipment.AddSQLExpression(schBAS.Fn(Schema.BilledAssignment.Fields.ITEM_TYPE), "=", DTO.Table.BilledAssignment.ItemType.Equipment, DbType.Byte)

        Dim equipCmd As System.Data.Common.DbCommand = cmd_equipment.BuildDbCommand(True)
        equipCmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        rdr = h.DB.ExecuteReader(equipCmd)
        Try

        'As long as data is returned, for a record with no delete date
        '  get the TYPE of the record and if it is a circuit then get the
        '  account which is direct-associated with the circuit.
        ndxGUID = rdr.GetOrdinal(fldGUID)
        ndxName = rdr.GetOrdinal(fldName)
        updateTable = EmptyBilledAssignmentTable()
        updateTable.TableName = schBAS.TableName

        Using helService As New Helpers.DAOCore.Log.ServiceLogHelper(p_modelState, totalChildEqp, True)
            helService.UpdateMessage("Processing BilledAssignment.", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)

            While rdr.Read()
                'Check for a pause or a shutdown command from the user.
                Unique.Meta.Process.DbPause.CheckPauseOrShutdown()
                executeCounter += 1
                ' Example: 2500 rows report progress at 1000 and at 2000.
                If executeCounter Mod 1000 = 0 Then
                    helService.UpdateCurrentRecord(executeCounter, True)
                End If

                basGUID = rdr.GetGuid(ndxGUID)
                basName = rdr.GetString(ndxName)

                'How many digits should we assume for a number?
                '  The only problem is if we can accidently match our naming scheme to a name assigned
                '  by the user.
                If basName.Trim.Length < 10 Then
                    'The name is similar to a directory number and the associate number can be matched.
                    numberPlanGUID = GetNumberPlanListingGUID(dirLineGUID)
                    ' With no number plan link, the row is left alone and the batch check below is
                    ' skipped for this row.
                    If numberPlanGUID = Guid.Empty Then
                        'When the GUID is empty, then check the next item.
                        Continue While
                    End If
                    dirNumber = GetDirNumberFromNumberPlanListing(numberPlanGUID)
                    If dirNumber <> String.Empty AndAlso dirNumber <> basName Then
                        'The number is a format which can be checked for the number and we need to check and
                        '  get the number from the associated NumberPlanListing and Directory records.
                        'Load the record and compare it to the direct-associated number to see if they are the same
                        '  or if the name is not the name assigned in the record.
                        'If the number is incorrect then we need to update it in code.
                        countUpdateFrom = updateTable.Rows.Count
                        updatedRecord = ReturnTheRow(basGUID)
                        If Not updatedRecord Is Nothing Then
                            ' ImportRow keeps the row Unchanged. Setting Name then marks it
                            ' Modified, so DoUpdateWithoutDisplay saves it. countUpdateFrom is the
                            ' new row's index.
                            updateTable.ImportRow(updatedRecord)
                            updateTable.Rows(countUpdateFrom).Item(schBAS.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)) = dirNumber
                        End If
                    End If
                End If

                'When the update table hits a 1000 records the save the data and then empty the table for reuse.
                If updateTable.Rows.Count > 999 Then
                    MyBase.DoUpdateWithoutDisplay(updateTable, Nothing)
                    updateTable.Clear()
                End If
            End While

            'Save the last batch when the values are less than the total number of rows available.
            If updateTable.Rows.Count > 0 Then
                MyBase.DoUpdateWithoutDisplay(updateTable, Nothing)
                updateTable.Clear()
            End If
        End Using
        Finally
            rdr.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Get the GUID of the NumberPlanListing table based on the Directory Line table GUID
    ''' passed on as the parameter
    ''' </summary>
    ''' <param name="dirLineGUID">GUID of the Directory Line table</param>
    ''' <returns>NumberPlanListingGUID</returns>
    Private Function GetNumberPlanListingGUID(dirLineGUID As Guid) As Guid
        Dim dirLine As New Schema.DirectoryLine
        Dim searchItem As Utilities.Search.Item
        Dim tbl As DataTable
        searchItem = New Utilities.Search.Item(dirLine.Fn(Common.Schema.DirectoryLine.Fields.GUID), "=", dirLineGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        tbl = MyBase.DoSelectWithoutDisplay(dirLine.TableName, searchItem, True, Nothing, 0, "*", Nothing, False)

        ' Only the first matching row is used.
        If tbl.Rows.Count > 0 Then
            Return Utilities.GuidHelper.ObjectToGuid(tbl.Rows(0)(dirLine.Fn(Schema.DirectoryLine.Fields.NumberPlanListingGUID)))
        Else
            Return Guid.Empty
        End If
    End Function

    ''' <summary>
    ''' Get the Directory table's directory number from NumberPlanListing
    ''' based on the NumberPlanListing's GUID
    ''' </summary>
    ''' <param name="numberPListGUID">GUID of NumberPlanListing table</param>
    ''' <returns>Directory Number from Directory Table</returns>
    Private Function GetDirNumberFromNumberPlanListing(numberPListGUID As Guid) As String
        Dim numberPlan As New Schema.NumberPlanListing
        Dim searchItem As Utilities.Search.Item
        Dim tbl As DataTable
        searchItem = New Utilities.Search.Item(numberPlan.Fn(Schema.NumberPlanListing.Fields.GUID), "=", numberPListGUID, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        tbl = MyBase.DoSelectWithoutDisplay(numberPlan.TableName, searchItem, True, Nothing, 0, "*", Nothing, False)

        If tbl.Rows.Count > 0 Then
            Return tbl.Rows(0)(numberPlan.Fn(Schema.NumberPlanListing.Fields.Directory_Number)).ToString()
        Else
            Return String.Empty
        End If
    End Function


    Private Function GetTotoalNumberOfChildBilledAssignmentWithAccount() As Integer
        Dim h = New DAOHelper
        Dim cmd As DAOHelper.DAOCommandBuilder
        Dim ds As New DataSet
        Dim total As Integer

        cmd = New DAOHelper.DAOCommandBuilder(h)

        cmd.AddRawSQLText("SELECT Count(*)  From " & schBAS.TableName & " WHERE ")
        cmd.AddSQLExpression(schBAS.Fn(Schema.BilledAssignment.Fields.ITEM_TYPE), "=", DTO.Table.BilledAssignment.ItemType.Equipment, DbType.Byte)

        Dim mCmd = cmd.BuildDbCommand(True)
        mCmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended

        ds = h.DB.ExecuteDataSet(mCmd)

        total = CInt(ds.Tables(0).Rows(0).Item(0))

        Return total
    End Function

    Private Function ReturnTheRow(ByVal pGuid As Guid) As DataRow
        Dim searchItem As Utilities.Search.Item
        Dim tbl As DataTable
        searchItem = New Utilities.Search.Item(schBAS.Fn(Schema.BilledAssignment.Fields.GUID), "=", pGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)
        tbl = MyBase.DoSelectWithoutDisplay(schBAS.TableName, searchItem, True, Nothing, 0, "*", Nothing, False)

        If tbl.Rows.Count > 0 Then
            Return tbl.Rows(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Only the columns of this table are used. Rows are imported into it and saved in batches.
    ''' </summary>
    Private Function EmptyBilledAssignmentTable() As DataTable
        Dim searchGuid = New Utilities.Search.Item(schBAS.Fn(Schema.BilledAssignment.Fields.GUID), "=", Guid.Empty, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)

        Return MyBase.DoSelectWithoutDisplay(schBAS.TableName, searchGuid, True, Nothing, 0, "*", Nothing, False)
    End Function

    Private Sub FindEquipmentOrServicesWithoutCoveringAccount(p_modelState As Utilities.ModelState)
        Using cmd As New ValidateEquipmentToAccount
            cmd.ValidateAllEquipmentInDatabaseHasAnAccount(p_modelState)
        End Using
    End Sub

    ''' <summary>
    ''' Validate that an equipment's install date falls within the range of an account's start
    ''' date and extended begin to end date defined by the account prior to modifying an item or
    ''' assigning an item to a billed assignment.
    ''' </summary>
    ''' <remarks>The equipment item can be assigned to the billed assignment directly or one of
    ''' its parent records.</remarks>
    Private Class ValidateEquipmentToAccount
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

        Private m_cmdLoadBilledAssn As Helpers.DAOCore.Billing.BilledAssignmentLoadSingleRecord
        Private m_cmdLoadAcctManagement As Helpers.DAOCore.Billing.LoadAccountManagementForAssignment
        Private m_cmdGetDirectAccount As Helpers.DAOCore.Billing.LoadAccountByGuidOrBilledAssignmentGuid
        Private m_cmdLoadEquipment As Helpers.DAOCore.Billing.LoadEquipmentServiceAssignedItemByBilledAssignment

        Private m_dictBilledAssn As IDictionary(Of Guid, Helpers.Table.BilledAssignment.Main.FieldValueClass)
        Private m_dictAcctManagement As IDictionary(Of Guid, Helpers.DAOCore.Billing.AccountManagementData)        'The BilledAssignment GUID as the key
        Private m_dictRelatedAcct As IDictionary(Of Guid, Helpers.Table.Billing.Account.FieldValueClass)           'The direct BilledAssignmentAccounts GUID as the key

        Private m_shouldValidateBySetting As Boolean?
        Private m_UseDynamicBilling As Boolean?

        Public Sub New()
            InitProperties()
        End Sub

        Public Sub New(args As CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(args)
            InitProperties()
        End Sub

        Public Sub New(cnx As CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
            InitProperties()
        End Sub

        Public Sub New(manager As CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
            InitProperties()
        End Sub

        ''' <summary>
        ''' The dictionaries must exist before any lookup. The command objects share this instance's
        ''' data command args.
        ''' </summary>
        Private Sub InitProperties()
            m_dictAcctManagement = New Dictionary(Of Guid, Helpers.DAOCore.Billing.AccountManagementData)
            m_dictBilledAssn = New Dictionary(Of Guid, Helpers.Table.BilledAssignment.Main.FieldValueClass)
            m_dictRelatedAcct = New Dictionary(Of Guid, Helpers.Table.Billing.Account.FieldValueClass)

            InitProperties_InitCommands()
        End Sub

        Private Sub InitProperties_InitCommands()
            m_cmdLoadBilledAssn = New Helpers.DAOCore.Billing.BilledAssignmentLoadSingleRecord(BaseDataCommandArgs)
            m_cmdLoadAcctManagement = New Helpers.DAOCore.Billing.LoadAccountManagementForAssignment(BaseDataCommandArgs)
            m_cmdGetDirectAccount = New Helpers.DAOCore.Billing.LoadAccountByGuidOrBilledAssignmentGuid(BaseDataCommandArgs)
            m_cmdLoadEquipment = New Helpers.DAOCore.Billing.LoadEquipmentServiceAssignedItemByBilledAssignment(BaseDataCommandArgs)
        End Sub

        ''' <summary>
        ''' Each inner command must use the same connection as this manager, so a later connection
        ''' change is passed on to all four.
        ''' </summary>
        Protected Overrides Sub AfterConnectionSet()
            m_cmdLoadBilledAssn.ConnectionManager = ConnectionManager
            m_cmdLoadAcctManagement.ConnectionManager = ConnectionManager
            m_cmdGetDirectAccount.ConnectionManager = ConnectionManager
            m_cmdLoadEquipment.ConnectionManager = ConnectionManager
        End Sub

        Protected Overrides Sub DoDispose()
            Utilities.ObjectHelper.DisposeExistingObject(m_cmdLoadBilledAssn)
            m_cmdLoadBilledAssn = Nothing

            Utilities.ObjectHelper.DisposeExistingObject(m_cmdLoadAcctManagement)
            m_cmdLoadAcctManagement = Nothing

            Utilities.ObjectHelper.DisposeExistingObject(m_cmdGetDirectAccount)
            m_cmdGetDirectAccount = Nothing

            Utilities.ObjectHelper.DisposeExistingObject(m_cmdLoadEquipment)
            m_cmdLoadEquipment = Nothing
        End Sub

        Public Sub ValidateEquipmentHasAnAccount(p_modelState As Utilities.ModelState)
            ' Checking is off unless the system setting is on.
            If Not ShouldValidateBySetting() Then
                Return
            End If

            ' Under dynamic billing no coverage check is made at all.
            If UseDynamicBilling() Then
                Return
            End If

            Dim ds As DataSet
            Dim helper As Helpers.Table.Billing.BillableItemAssignedList
            Dim allRows As List(Of Helpers.Table.Billing.BillableItemAssignedList.FieldValueClass)

            ds = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
            helper = New Helpers.Table.Billing.BillableItemAssignedList(ds)
            allRows = helper.GetAllRowValues()

            ValidateEquipmentHasAnAccount(allRows)
        End Sub

        ''' <summary>
        ''' Stops at the first item that is not covered. Items after it in the list are not checked.
        ''' </summary>
        Public Sub ValidateEquipmentHasAnAccount(Of ItemType As Helpers.DAOCore.Billing.IEquipmentServiceAssignedItemForBilling)(lstAllAssnEquip As List(Of ItemType))
            For Each singleAssnEquip In lstAllAssnEquip
                ValidateSingleAssignedEquipmentItem(singleAssnEquip)
            Next
        End Sub

        Public Sub ValidateAllEquipmentInDatabaseHasAnAccount(p_modelState As Utilities.ModelState)
            Dim errInfo As Helpers.Table.BilledAssignment.ErrorInfo

            errInfo = New Helpers.Table.BilledAssignment.ErrorInfo

            ' One instance handles every billed assignment, so the small caches are reused from
            ' record to record.
            Using cmd As New Helpers.DAOCore.Billing.BilledAssignmentGuidAllRecords
                Using rdr = cmd.ExecuteReader()
                    While rdr.Read()
                        Dim recordGuid As Guid

                        recordGuid = cmd.GetGuid(rdr)
                        FindEquipmentOrServicesWithoutCoveringAccount_SingleRecord(recordGuid, errInfo)
                    End While
                End Using
            End Using

            ' The GUID column stays in the table but is hidden from display.
            CAIRS.Common.Display.Properties.ColumnVisible(errInfo.Table.Columns("GUID"), True) = False

            Dim outDS = New DataSet
            outDS.Tables.Add(errInfo.Table)
            p_modelState.HashTable("DataSet") = outDS
        End Sub

        Private Sub FindEquipmentOrServicesWithoutCoveringAccount_SingleRecord(billedAssnGuid As Guid, errorInfo As Helpers.Table.BilledAssignment.ErrorInfo)
            Dim allItems = m_cmdLoadEquipment.Load(billedAssnGuid)

            Try
                ValidateEquipmentHasAnAccount(allItems)
            Catch ex As Exception
                Dim assnData = GetBilledAssignment(billedAssnGuid)

                errorInfo.NewRow()
                errorInfo.Values.GUID = billedAssnGuid
                errorInfo.Values.ItemNumberOrName = assnData.AssignmentName
                errorInfo.Values.ItemType = assnData.AssignmentType.ToString()
                errorInfo.Values.ErrorMessage = ex.Message
                errorInfo.AddCurrentRow()
            End Try
        End Sub

        Private ReadOnly Property SchBilledAssn As Schema.BilledAssignment
            Get
                Return m_cmdLoadBilledAssn.Sch
            End Get
        End Property

        ''' <summary>
        ''' Load a single billed assignment based on its Guid and save a copy of
        ''' of the results to the dictionary.
        ''' </summary>
        ''' <param name="billedAssnGuid"></param>
        ''' <returns></returns>
        Private Function GetBilledAssignment(billedAssnGuid As Guid) As Helpers.Table.BilledAssignment.Main.FieldValueClass
            Dim objCached As Helpers.Table.BilledAssignment.Main.FieldValueClass = Nothing

            If Not m_dictBilledAssn.TryGetValue(billedAssnGuid, objCached) Then
                ' The cache is cleared once it holds more than 10 entries, so it never holds more
                ' than 11. The same rule applies to the other two caches below.
                If m_dictBilledAssn.Count > 10 Then
                    m_dictBilledAssn.Clear()
                End If

                objCached = m_cmdLoadBilledAssn.LoadBilledAssignment(billedAssnGuid)
                m_dictBilledAssn.Add(billedAssnGuid, objCached)
            End If

            Return objCached
        End Function

        ''' <summary>
        ''' Load a list of accounts based on the GUID of a billed assignment
        ''' and save a copy of the results to the dictionary.
        ''' </summary>
        ''' <param name="billedAssnGuid"></param>
        ''' <returns></returns>
        Private Function GetAccountManagement(billedAssnGuid As Guid) As Helpers.DAOCore.Billing.AccountManagementData
            Dim objCached As Helpers.DAOCore.Billing.AccountManagementData = Nothing

            If Not m_dictAcctManagement.TryGetValue(billedAssnGuid, objCached) Then
                If m_dictAcctManagement.Count > 10 Then
                    m_dictAcctManagement.Clear()
                End If

                objCached = m_cmdLoadAcctManagement.LoadAccounts(billedAssnGuid)
                m_dictAcctManagement.Add(billedAssnGuid, objCached)
            End If

            Return objCached
        End Function

        ''' <summary>
        ''' Get a Billing Account record based on the GUID of the direct billing account
        ''' associated with the specified billed assignment.  Save a copy of the record
        ''' to the dictionary.
        ''' </summary>
        ''' <param name="billedAssn"></param>
        ''' <returns></returns>
        Private Function GetRelatedBillingAccount(billedAssn As Helpers.Table.BilledAssignment.Main.FieldValueClass) As Helpers.Table.Billing.Account.FieldValueClass
            Dim objCached As Helpers.Table.Billing.Account.FieldValueClass = Nothing

            If Not m_dictRelatedAcct.TryGetValue(billedAssn.GUID, objCached) Then
                If m_dictRelatedAcct.Count > 10 Then
                    m_dictRelatedAcct.Clear()
                End If

                objCached = m_cmdGetDirectAccount.LoadAccountByBilledAssignmentGuid(billedAssn)
                m_dictRelatedAcct.Add(billedAssn.GUID, objCached)
            End If

            Return objCached
        End Function

        ''' <summary>
        ''' Get a Billing Account record based on the GUID of an account
        ''' Save a copy of the record to the dictionary.
        ''' </summary>
        ''' <param name="accountGuid"></param>
        ''' <returns></returns>
        Private Function GetDirectBillingAccount(accountGuid As Guid) As Helpers.Table.Billing.Account.FieldValueClass
            Dim objCached As Helpers.Table.Billing.Account.FieldValueClass = Nothing

            ' Account GUID keys share this dictionary with the billed assignment keys used by
            ' GetRelatedBillingAccount. This lookup never clears the dictionary, so it can grow
            ' past the limit that lookup applies.
            If Not m_dictRelatedAcct.TryGetValue(accountGuid, objCached) Then
                objCached = m_cmdGetDirectAccount.LoadAccount(accountGuid)
                m_dictRelatedAcct.Add(accountGuid, objCached)
            End If

            Return objCached
        End Function

        Private Sub ValidateSingleAssignedEquipmentItem(assnEquip As Helpers.DAOCore.Billing.IEquipmentServiceAssignedItemForBilling)
            Dim billedData = GetBilledAssignment(assnEquip.BilledAssignmentGuid)

            ' Item types that have account management are checked against dated account ranges,
            ' walking up to a parent when needed. All other types are checked against the flags of
            ' their one directly linked account.
            If SchBilledAssn.ItemTypeHasAccountManagement(billedData.AssignmentType) Then
                ValidateSingleAssignedEquipmentItem_UseAccountManagement(assnEquip)
            Else
                ValidateSingleAssignedEquipmentItem_UseDirectAccountAssoc(assnEquip)
            End If
        End Sub

        Private Sub ValidateSingleAssignedEquipmentItem_UseDirectAccountAssoc(assnEquip As Helpers.DAOCore.Billing.IEquipmentServiceAssignedItemForBilling)
            Dim assnData As Helpers.Table.BilledAssignment.Main.FieldValueClass
            Dim rBillAcct As Helpers.Table.Billing.Account.FieldValueClass

            'Load the billed data
            assnData = GetBilledAssignment(assnEquip.BilledAssignmentGuid)
            rBillAcct = GetRelatedBillingAccount(assnData)

            ThrowErrorIfEquipmentIsNotCoveredByAccount(assnEquip, rBillAcct.OneTimeCharges, rBillAcct.RecurringCharges, True)
        End Sub

        Private Sub ValidateSingleAssignedEquipmentItem_UseAccountManagement(assnEquip As Helpers.DAOCore.Billing.IEquipmentServiceAssignedItemForBilling)
            ValidateSingleAssignedEquipmentItem_UseAccountManagement(assnEquip.BilledAssignmentGuid, assnEquip)
        End Sub

        Private Sub ValidateSingleAssignedEquipmentItem_UseAccountManagement(billedAssnGuid As Guid, assnEquip As Helpers.DAOCore.Billing.IEquipmentServiceAssignedItemForBilling)
            Dim assnData = GetAccountManagement(billedAssnGuid)
            Dim accountList = assnData.LstAccounts

            ' The parent is tried only when this record has no accounts at all. Accounts that
            ' exist but fall outside the install date do not lead to the parent.
            If accountList.Count = 0 Then
                'If there are no associated accounts with this billed asisgnment then
                '  check if its parent has an account.
                Dim assnBilled = GetBilledAssignment(billedAssnGuid)

                If assnBilled.ParentGUID <> Guid.Empty Then
                    ' The same equipment item, with its install date and costs, is judged against
                    ' the parent's accounts. This repeats up the chain until a record with
                    ' accounts or a record with no parent is reached.
                    ValidateSingleAssignedEquipmentItem_UseAccountManagement(assnBilled.ParentGUID, assnEquip)
                    Return
                End If
            End If

            ' Both flags stay Nothing until an account in range is seen. Nothing makes the error
            ' say that no account covers the date, rather than that a charge type is switched off.
            Dim foundOneTimeRange As Boolean? = Nothing, foundRecurringRange As Boolean? = Nothing
            Dim allRanges = New Helpers.DAOCore.Billing.RangeManager(Of Helpers.DTOBasic.Billing.BilledAssignmentAccount)

            For Each singleAcctAss In accountList
                If allRanges.InRange(singleAcctAss, assnEquip.InstallDate) Then
                    Dim rBillAcct = GetDirectBillingAccount(singleAcctAss.BillingAccountGUID)

                    ' Flags carry over from one account to the next. Example: an item with a
                    ' one-time cost of 50 and a recurring cost of 10 is covered when one in-range
                    ' OneTime account bills one-time charges and another in-range Recurring
                    ' account bills recurring charges.
                    Select Case singleAcctAss.ChargeType
                        Case DTO.Table.BilledAssignmentAccounts.ChargeType.Both
                            foundOneTimeRange = rBillAcct.OneTimeCharges
                            foundRecurringRange = rBillAcct.RecurringCharges
                        Case DTO.Table.BilledAssignmentAccounts.ChargeType.One_Time_Charges
                            foundOneTimeRange = rBillAcct.OneTimeCharges
                        Case DTO.Table.BilledAssignmentAccounts.ChargeType.Recurring_Charges
                            foundRecurringRange = rBillAcct.RecurringCharges
                        ' Any other charge type skips both the flag update and the coverage check
                        ' for this account.
                        Case Else
                            Continue For
                    End Select

                    If EquipmentIsCoveredByAccount(assnEquip, foundOneTimeRange, foundRecurringRange) Then
                        'Everything is good so exit the for.
                        Exit For
                    End If
                End If
            Next

            ' This still runs after Exit For and returns quietly when the item is covered. With no
            ' accounts anywhere in the chain, both flags are Nothing, so any nonzero cost throws.
            ThrowErrorIfEquipmentIsNotCoveredByAccount(assnEquip, foundOneTimeRange, foundRecurringRange, False)
        End Sub

        Private Function EquipmentIsCoveredByAccount(assnEquip As Helpers.DAOCore.Billing.IEquipmentServiceAssignedItemForBilling, foundOneTimeRange As Boolean?, foundRecurringRange As Boolean?) As Boolean
            ' A zero cost needs no account. Example: a one-time cost of 0 and a recurring cost of
            ' 12.50 need only the recurring flag to be True.
            If assnEquip.OneTimeCost <> Decimal.Zero AndAlso Not foundOneTimeRange.GetValueOrDefault(False) Then
                Return False
            End If

            If assnEquip.RecurringCost <> Decimal.Zero AndAlso Not foundRecurringRange.GetValueOrDefault(False) Then
                Return False
            End If

            Return True
        End Function

        Private Sub ThrowErrorIfEquipmentIsNotCoveredByAccount(assnEquip As Helpers.DAOCore.Billing.IEquipmentServiceAssignedItemForBilling, foundOneTimeRange As Boolean?, foundRecurringRange As Boolean?, usingDirectAssociation As Boolean)
            If EquipmentIsCoveredByAccount(assnEquip, foundOneTimeRange, foundRecurringRange) Then
                Return
            End If

            ' Only runs when some charge is not covered. Which message is thrown depends only on
            ' which cost is nonzero, with one-time checked before recurring, and the first call
            ' throws.
            If assnEquip.OneTimeCost <> Decimal.Zero Then
                ThrowChargeNotCoveredError(assnEquip, "one-time", assnEquip.OneTimeCost, foundOneTimeRange, usingDirectAssociation)
            End If

            If assnEquip.RecurringCost <> Decimal.Zero Then
                ThrowChargeNotCoveredError(assnEquip, "recurring", assnEquip.RecurringCost, foundRecurringRange, usingDirectAssociation)
            End If
        End Sub

        Private Sub ThrowChargeNotCoveredError(assnEquip As Helpers.DAOCore.Billing.IEquipmentServiceAssignedItemForBilling, chargeTypeName As String, chargeAmount As Decimal, foundRange As Boolean?, usingDirectAssociation As Boolean)
            Dim errAppend As New Text.StringBuilder

            errAppend.Append("A ")
            errAppend.Append(chargeTypeName)
            errAppend.Append(" charge of ")
            ' The fourth argument turns off parentheses for negative amounts, so -25 is shown with
            ' a minus sign.
            errAppend.Append(FormatCurrency(chargeAmount, , , TriState.False))
            errAppend.Append(" with an install date of ")
            errAppend.Append(assnEquip.InstallDate.ToShortDateString())
            errAppend.Append(" is not covered by an account for billing.  ")

            ' A value here means the account was found but the charge flag is off. Nothing means
            ' no account in range was found, and the wording then depends on whether a parent
            ' exists.
            If foundRange.HasValue Then
                errAppend.Append("The related account is not set up to bill for ")
                errAppend.Append(chargeTypeName)
                errAppend.Append(" charges.  ")
                errAppend.Append("If the related account should cover this charge type, then update the account record to cover ")
                errAppend.Append(chargeTypeName)
                errAppend.Append(" charges and attempt to save again.")
            Else
                Dim assnData = GetBilledAssignment(assnEquip.BilledAssignmentGuid)

                If assnData.ParentGUID <> Guid.Empty Then
                    errAppend.Append("Either this record or its parent record must have an account that covers the ")
                    errAppend.Append("date when this item is installed.")
                Else
                    errAppend.Append("This record must have an account that covers the date when this item is installed.")
                End If
            End If

            Throw New Utilities.UniqueException(errAppend.ToString())
        End Sub

        Private Function ShouldValidateBySetting() As Boolean
            If Not m_shouldValidateBySetting.HasValue Then
                Using dao As New Helpers.DAOCore.Setting.System.LoadValueByName
                    ' The setting is read once per instance. Callers create a new instance for
                    ' each validation run.
                    m_shouldValidateBySetting = dao.GetValueAsBoolean("Validate New Equipment To Account", False)
                End Using
            End If

            Return m_shouldValidateBySetting.Value
        End Function

        Private Function UseDynamicBilling() As Boolean
            If Not m_UseDynamicBilling.HasValue Then
                Dim strEquipServOption As String
                Dim objBilling As CAIRS.Common.SysSettings.ValueHelper.OfficialBillingSystem

                ' This is read per instance, separately from the shared flag of the outer class.
                strEquipServOption = Framework.SystemSetting.LoadStandard.GetString("Official Billing System")
                objBilling = New CAIRS.Common.SysSettings.ValueHelper.OfficialBillingSystem
                m_UseDynamicBilling = objBilling.ShowDynamicMenus(strEquipServOption)
            End If

            Return m_UseDynamicBilling.Value
        End Function

    End Class

End Class
