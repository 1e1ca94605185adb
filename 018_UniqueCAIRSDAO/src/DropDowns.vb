' Builds lookup tables for the columns of a primary DataTable and adds them to a DataSet. Each
' table has a ValueKEY column with the stored value and a DataVALUE column with the shown text,
' and the matching column is flagged as a dropdown through Display.Properties. BuildDropDown works
' through the columns one at a time: it tries the field definition's dropdown manager first, then
' a Select Case on the "table.column" text for hand-built lists, then the schema relationship path
' for Guid columns, and last the custom and secondary dropdowns. The private builders all use the
' DataSet, main table, privileges and ModelState set by the constructor. The WHERE-or-AND choice
' is carried in one ByRef flag shared by several criteria helpers, so those helpers must run in
' sequence on the same command builder.
Imports Unique.Utilities.DBField
Imports Unique.Utilities.Search
Imports Unique.CUtil
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore

''' <summary>
''' One instance serves one primary table and one DataSet. Every dropdown table it builds is added
''' to that DataSet, so results of earlier calls stay visible to later ones. Several builders return
''' early when a table with the dropdown name already exists, and they rely on this.
''' </summary>
Public Class DropDowns

       ''' <summary>The column names a dropdown's select gives its key and its text (BuildGenericDropdownSelectSql).</summary>
       Public Const ValueFieldName As String = "ValueKEY"
       ''' <summary>
       ''' The literals "ValueKEY" and "DataVALUE" are also written directly in the SQL aliases and
       ''' the table columns built below. Renaming these constants alone would leave those places
       ''' unchanged, so they must be kept in step by hand.
       ''' </summary>
       Public Const DataFieldName As String = "DataVALUE"

       ''' <summary>
       ''' Every query of the instance runs through this helper, which is built with three Nothing
       ''' arguments. The Shared members cannot reach it: BuildDbDropDown_Helper creates its own
       ''' helper, and the other Shared members take the helper or command builder as an argument.
       ''' </summary>
       Private m_daoHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
	Private m_DataSet As DataSet
       Private m_dtMain As DataTable ' may be a reference to a table in the dataset or a DataTable without a linked dataset
	Private m_userPrivileges As Privileges
	''' <summary>
	''' This is the ModelState given to the constructor. BuildDropDown also receives a ModelState
	''' parameter, and the code reads them separately: the subscriber GUID, the site tree and the
	''' "IgnoreProfileDataLimitByFilters" flag come from this field, while most action-key checks
	''' use the parameter. Callers should pass the same object to both.
	''' </summary>
	Private m_modelState As ModelState

       Public Sub New()
       End Sub


       ''' <summary>
       ''' The main table is found by name in the DataSet. If no table has that name, the collection
       ''' indexer gives Nothing and BuildDropDown fails at its first use of m_dtMain. The
       ''' parameterless constructor leaves every field unset, so it cannot be followed by a call to
       ''' BuildDropDown.
       ''' </summary>
       Public Sub New(ByVal p_DataSet As DataSet, ByVal tblName As String, ByVal userPrivileges As Privileges, ByVal p_modelState As ModelState)
           m_DataSet = p_DataSet
           m_dtMain = m_DataSet.Tables(tblName)
           m_userPrivileges = userPrivileges
           m_modelState = p_modelState
	End Sub

       ''' <summary>
       ''' The main table given here need not belong to p_DataSet. Every dropdown table is still
       ''' added to p_DataSet, while row-driven filters such as
       ''' BuildGenericDefaultDropdown_CreateSearchCriteria_FromSchema and
       ''' BuildSpecialAssignmentDropdown read this separate table.
       ''' </summary>
       Public Sub New(ByVal p_DataSet As DataSet, ByVal primaryDataTable As DataTable, ByVal userPrivileges As Privileges, ByVal p_modelState As ModelState)
           m_DataSet = p_DataSet
           m_dtMain = primaryDataTable
           m_userPrivileges = userPrivileges
           m_modelState = p_modelState
       End Sub

       ''' <summary>
       ''' When this is False, a column that reaches the last fallback step gets neither a custom
       ''' nor a secondary dropdown. Its ColumnIsDropdown flag is then left as it was instead of
       ''' being cleared.
       ''' </summary>
       Public Property ShouldLoadCustomDropdown As Boolean = True

       ''' <summary>
       ''' Copies the table name of the schema field into the ByRef argument, but only when the
       ''' schema defines the column; otherwise the argument keeps its value. BuildDropDown takes
       ''' primaryDataTable ByVal, so the update reaches only BuildDropDown's local copy.
       ''' </summary>
       Private Sub GetPrimaryTblNameFromSchema(ByVal sch As IClsDataDefinition, ByVal dCol As DataColumn, ByRef primaryDataTable As String)
           If sch.DataFields.Contains(dCol.ColumnName) Then
               primaryDataTable = sch.DataFields(dCol.ColumnName).TableName
           End If
       End Sub

       ''' <summary>
       ''' This build dropdown is called from Generic Display Data for all dropdowns.  
       ''' If this method is NOT calledthe dropdown fields on a page need to be created and populated 
       ''' manually - before the call to the generic display builder.
       ''' </summary>
       ''' <param name="schemaInfo">this is the schema info for the data table for which we need to build dropdowns</param>
       ''' <param name="parentSearchGroup">this is the search group that would hold a parent/child lookup we pass in null and it will just build display data without searching from schemaInfo</param>
       Public Sub BuildDropDown(ByVal p_displayKey As String, ByVal schemaInfo As Unique.Utilities.IClsDataDefinition,
                                       ByVal parentSearchGroup As Group, ByVal customDropDownSearchGroup As Group, ByVal p_modelState As ModelState, Optional ByVal primaryDataTable As String = Nothing, Optional ByVal getPrimaryDataTableFromSchema As Boolean = False)
           Dim mainTblname As String
           mainTblname = m_dtMain.TableName   ' get a reference to the table name in the core schema that matches the primary main table name

           ' The method returns before touching any column, so for this action key no dropdown
           ' table is built at all. That includes the cross-connect set dropdown at the end of the
           ' method.
           If p_modelState IsNot Nothing AndAlso p_modelState.ActionKey = "FeatureKeyMapFeatureIndex.LIST.LISTALLFKMFEATS" Then
               'FKM Screens paging carries the page count to the db.  In this case return for now until significant work is done to utilize paging.
               'currently the FKM_IDs are being passed as a string to the NOIN clause. It can not be a param.
               'We are not currently using these indxes for the current task.
               Return
           End If

           ' This flag is read only in the Case Else branch, for the BilledAssignmentAccounts key.
           ' The other import branches test the ModelState hash table again themselves, and they
           ' do so without first checking the ModelState for Nothing.
           Dim isCaller As Boolean = False
           If p_modelState IsNot Nothing AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
               isCaller = True
           End If

           ' For each column the order is fixed: the field-definition dropdown, then a special
           ' case matched on "table.column", then (inside Case Else) the generic relationship
           ' dropdown, then the custom and secondary dropdowns. A step that builds a table
           ' normally stops the later steps for that column.
           For Each dCol As DataColumn In m_dtMain.Columns
               ' This does not depend on the column. With any action key containing ".LIST", every
               ' column goes to BuildDropDownFromFieldDefinition first, even when the field has no
               ' custom dropdown.
               Dim CallingDataEntryDataView As Boolean = (p_modelState IsNot Nothing AndAlso p_modelState.ActionKey.Contains(".LIST"))
               Dim hasDto As Boolean = False
               Dim hasCustomDropdown As Boolean = False
               Dim fieldDefinition As DBField = Nothing

               Dim tblColname As String

               If schemaInfo IsNot Nothing Then
                   ' Get the field definition for the column - this will be null for custom fields - 
                   fieldDefinition = schemaInfo.DataFields(dCol.ColumnName)

                   If fieldDefinition IsNot Nothing Then
                       ' A column counts as having a custom dropdown when its manager names an
                       ' enum type, or when the field definition sets CustomDropDown. Only these
                       ' columns, or list actions, try the field-definition builder before the
                       ' special cases.
                       hasCustomDropdown = ((fieldDefinition.DropdownManager IsNot Nothing AndAlso fieldDefinition.DropdownManager.EnumType IsNot Nothing) OrElse fieldDefinition.CustomDropDown)

                       Dim useSimpleDropdownInClient As Boolean = fieldDefinition.UseSimpleDropdownInClient

                       If useSimpleDropdownInClient Then
                           ' This sets a display hint only and builds no table. The column still
                           ' goes through the steps below to get its list.
                           Display.Properties.UseSimpleUIDropdown(dCol) = True
                       End If
                   End If

               End If

               ' When the field definition builds the table, the column skips the special cases
               ' and the generic path completely. When it returns False, for example because there
               ' is no manager or the custom manager returned no table, the column falls through
               ' to the Select Case.
               If CallingDataEntryDataView OrElse hasCustomDropdown Then
                   hasDto = BuildDropDownFromFieldDefinition(schemaInfo, dCol)
                   If hasDto Then Continue For
               End If

               ' The key always uses the main table's name, even when the column's schema field
               ' belongs to another table. For example, main table "Orders" and column "X" give
               ' "Orders.X", and only a Case built with that same table or view name can match it.
               tblColname = mainTblname & "." & dCol.ColumnName

               ' String Select Case compares the key with each Case in order, and the first match
               ' wins. Cases built with New schema objects and Fn are evaluated again for every
               ' column. Under the default Option Compare Binary the comparison is case-sensitive.
               Select Case tblColname
                   Case Schema.ConfigurationPackage.TblName & "." & Schema.ConfigurationPackage.Fields.WorkFlowGUID.ToString
                       ' This builder flags the column itself, on m_DataSet.Tables(0). That is
                       ' correct only when the main table is the first table of the DataSet.
                       BuildConfigPkgWorkFlowDropDown(dCol.ColumnName)

                   Case Schema.BillingAccount.TblName & "." & Schema.BillingAccount.Fields.BillingAddressGUID.ToString
                       BuildAddressDropDown(dCol.ColumnName)

                   Case Schema.NumberPlanListing.TblName & "." & Schema.NumberPlanListing.Fields.Number_Type.ToString,
                       View.DirectoryNumberAvailable.ViewNameShared & "." & Schema.NumberPlanListing.Fields.Number_Type.ToString,
                       Schema.NumberPlanRangeOverview.TblName & "." & Schema.NumberPlanRangeOverview.Fields.Number_Type.ToString
                       ' This table is added to the column's own DataSet (dCol.Table.DataSet), not
                       ' to m_DataSet. The two differ when the second constructor was given a main
                       ' table from another DataSet.
                       BuildDropDownForNumberPlanNumberType(dCol)
                       hasDto = True

                   Case User.TblName & "." & User.Fields.SubscriberManagerGUID.ToString
                       ' BuildDbDropDown takes the shown columns as a ParamArray. First_Name
                       ' becomes DataVALUE, and Last_Name and User_Name follow as extra, unaliased
                       ' columns in the same select.
                       BuildDbDropDown(dCol.ColumnName, User.TblName, User.Fields.GUID.ToString, User.Fields.First_Name.ToString, User.Fields.Last_Name.ToString, User.Fields.User_Name.ToString)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       dCol.Caption = "Supervisor User"
                       hasDto = True

                   Case Schema.WorkFlowCustomField.TblName & "." & Schema.WorkFlowCustomField.Fields.CustomFieldValue.ToString
                       BuildCustomFieldGroup(dCol.ColumnName)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       hasDto = True

                   Case View.FkmFeatures.ViewNameShared & "." & View.FkmFeatures.Fields.Feature_Name.ToString
                       ' A custom search group takes precedence over the parent group. The builder
                       ' throws UniqueException when the chosen group is Nothing or has no items,
                       ' so one of the two must carry the switch type and category filters.
                       If customDropDownSearchGroup IsNot Nothing Then
                           BuildSwitchFeatureDropDown(dCol.ColumnName, customDropDownSearchGroup)
                       Else
                           BuildSwitchFeatureDropDown(dCol.ColumnName, parentSearchGroup)
                       End If

                       Display.Properties.ColumnIsDropdown(dCol) = True

                   Case View.FkmFeatures.ViewNameShared & "." & View.FkmFeatures.Fields.FeatureCodeFeatureGUID.ToString
                       If customDropDownSearchGroup IsNot Nothing Then
                           BuildSwitchFeatureCodeDropDown(dCol.ColumnName, customDropDownSearchGroup)
                       Else
                           BuildSwitchFeatureCodeDropDown(dCol.ColumnName, parentSearchGroup)
                       End If

                       Display.Properties.ColumnIsDropdown(dCol) = True

                   Case OrgData.TblName & "." & OrgData.Fields.OrgLevelGUID.ToString
                       ' Organisation-level and site-level lists are loaded in full, with no WHERE
                       ' clause, and the column is also flagged read-only. The list then only
                       ' translates the stored key into its text and is not used for editing.
                       BuildDbDropDown(dCol.ColumnName, Schema.OrgLevel.TblName, Schema.OrgLevel.Fields.LevelGUID.ToString, Schema.OrgLevel.Fields.LevelName.ToString)
                       Display.Properties.ColumnReadOnly(dCol) = True
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       hasDto = True

                   ' This key is built from the literal "Site." rather than a schema table
                   ' constant, so it matches only a main table named exactly "Site".
                   Case "Site." & Schema.Site.Fields.Site_Level.ToString
                       BuildDbDropDown(dCol.ColumnName, Schema.SiteLevel.TblName, Schema.SiteLevel.Fields.Level_Number.ToString, Schema.SiteLevel.Fields.Level_Name.ToString)
                       Display.Properties.ColumnReadOnly(dCol) = True
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       hasDto = True

                   Case "DirecotyLine.SwitchGUID", "DirectoryLine.SwitchGUID"
                       BuildDbDropDown(dCol.ColumnName, Schema.Switch.TblName, Schema.Switch.Fields.GUID.ToString, Schema.Switch.Fields.Switch_Name.ToString)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       hasDto = True

                   Case View.SwitchScriptAssociation.ViewNameShared & "." & View.SwitchScriptAssociation.Fields.RunFromWorkCenterGUID.ToString
                       BuildDbDropDown(dCol.ColumnName, Schema.WorkCenter.TblName, Schema.WorkCenter.Fields.GUID.ToString, Schema.WorkCenter.Fields.Work_Center_Name.ToString)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       hasDto = True

                   Case Schema.Site.TblName & "." & Schema.Site.Fields.Site.ToString
                       BuildDbDropDown(dCol.ColumnName, Schema.Site.TblName, Schema.Site.Fields.GUID.ToString, Schema.Site.Fields.Site_Code.ToString)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       Display.Properties.ColumnReadOnly(dCol) = True
                       hasDto = True

                   Case Schema.SetTypeBySwitchType.TblName & "." & Schema.SetTypeBySwitchType.Fields.ExpansionModuleGUID.ToString
                       BuildDbDropDown(dCol.ColumnName, Schema.ExpansionModule.TblName, Schema.ExpansionModule.Fields.GUID.ToString, Schema.ExpansionModule.Fields.Expansion_Module.ToString)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       hasDto = True

                   Case Schema.SetType.TblName & "." & Schema.SetType.Fields.GUID.ToString
                       ' The where clause is empty and the search item is Nothing, so
                       ' BuildDbDropDown_Add_Search adds no filter and lists every set type.
                       BuildDbDropDown_Add_Search(dCol.ColumnName, Schema.SetType.TblName, Schema.SetType.Fields.GUID.ToString, String.Empty, Nothing, Schema.SetType.Fields.Set_Type_Name.ToString)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       hasDto = True

                   Case "SubscriberMain.MainSiteGUID", "SubscriberBillingAccountView.MainSiteGUID"
                       ' The column is explicitly not a dropdown. Because this branch is not Case
                       ' Else, no generic, custom or secondary dropdown is tried for it either.
                       Display.Properties.ColumnIsDropdown(dCol) = False

                   ' These Cases match only when Fn(..., True) gives the same text as the key
                   ' built from the main table name and the column name. The body then needs a
                   ' non-Nothing ModelState, because its hash table is read directly.
                   Case (New Schema.BillingAccountFunding).Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, True),
                       (New Schema.BillingAccountSiteAssoc).Fn(Schema.BillingAccountSiteAssoc.Fields.BillingAccountGUID, True)
                       If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
                           BuildDropDownForBillingAccountGUID_ImportExternalData(dCol, p_modelState, hasDto)
                       End If

                   Case View.SubscriberBillingAccountView.ViewNameShared & "." & View.SubscriberBillingAccountView.Fields.BillingAccountGUID.ToString
                       If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
                           BuildDropDownForBillingAccountGUID_ImportExternalData(dCol, p_modelState, hasDto)
                       Else
                           Dim subGUID As Guid

                           ' This reads the subscriber GUID from the constructor's ModelState, not
                           ' from the parameter. Without a "GUID" entry, Guid.Empty is passed and
                           ' the query in BuildAccountNumberDropDown is filtered on that value
                           ' together with its IS NULL alternative.
                           If m_modelState.HashTable.Contains("GUID") Then
                               ' The hash table entry is converted from Object to Guid implicitly,
                               ' so it must hold a Guid or a value that converts to one, or the
                               ' assignment throws.
                               subGUID = m_modelState.HashTable("GUID")
                           Else
                               subGUID = Guid.Empty
                           End If

                           BuildAccountNumberDropDown(dCol.ColumnName, subGUID)
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                       End If


                   ' BuildExtensionLengthDropDown fills the fixed values 3 to 10, eight rows with
                   ' the same key and text, and makes no database call.
                   Case Schema.Interface911.TblName & "." & Schema.Interface911.Fields.Extension_Length.ToString
                       BuildExtensionLengthDropDown(dCol.ColumnName)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       hasDto = True

                   ' BuildNENADropDown fills the fixed values 1 and 2 in the same way.
                   Case Schema.Interface911.TblName & "." & Schema.Interface911.Fields.NENA_Format.ToString
                       BuildNENADropDown(dCol.ColumnName)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       hasDto = True

                   Case View.WorkOrderHeader.ViewNameShared & "." & View.WorkOrderHeader.Fields.WorkFlowGUID.ToString,
                       View.WorkOrderListView.ViewNameShared & "." & View.WorkOrderListView.Fields.WorkFlowGUID.ToString,
                       View.WorkOrderMainWorkCenter.ViewNameShared & "." & "WorkFlowGUID"
                       ' A schema instance is created here only to read its TableName. The lookup
                       ' lists every work flow, and the caption is replaced for the three work
                       ' order views.
                       Dim wf As New Schema.WorkFlowMain
                       BuildDbDropDown(dCol.ColumnName, wf.TableName, Schema.WorkFlowMain.Fields.GUID.ToString, Schema.WorkFlowMain.Fields.WorkFlow_Name.ToString)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       dCol.Caption = "Work Flow"
                       hasDto = True

                   Case ImportProject.TblName & "." & ImportProject.Fields.Action.ToString
                       Dim allowedActions As String()
                       Dim actionNames As String()

                       'Reset arrays to send to dropdown building
                       ReDim allowedActions(ImportActions.AllowedActions.Count - 1)
                       ReDim actionNames(ImportActions.AllowedActions.Count - 1)

                       ' The two arrays are filled in parallel from AllowedActions. Index i holds
                       ' the action's text as the key and its caption as the shown name. For
                       ' example, two allowed actions give arrays of length 2, filled at i = 0 and
                       ' i = 1.
                       For i As Integer = 0 To allowedActions.Length - 1
                           allowedActions(i) = ImportActions.AllowedActions.Item(i).ToString
                           actionNames(i) = ImportActions.ActionProperty(ImportActions.AllowedActions.Item(i).ToString).Caption
                       Next

                       ' Nothing is passed as the exclusion list, so every allowed action is
                       ' offered, in the default sort order of BuildEnumDropDown.
                       BuildEnumDropDown(dCol.ColumnName, allowedActions, actionNames, Nothing)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       hasDto = True


                   Case ImportProject.TblName & "." & ImportProject.Fields.ConnString.ToString
                       ' This branch only sets the dropdown flag and the caption; it builds no
                       ' lookup table. Any list must come from elsewhere under the display key
                       ' "Import.InsertUpdate". For other display keys the column is left
                       ' untouched, and the Case Else fallback is not reached.
                       If (p_displayKey = "Import.InsertUpdate") Then
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           dCol.Caption = "Connection string"
                           hasDto = True
                       End If


                   Case View.Connectivity.ViewNameShared & "." & View.Connectivity.Fields.AssignmentGUID.ToString
                       ' ContainsKey is checked before CBool, so a missing key skips the branch. A
                       ' present key whose value cannot convert to Boolean throws.
                       If p_modelState.HashTable.ContainsKey("ImportConstant_CrossConnect") AndAlso CBool(p_modelState.HashTable("ImportConstant_CrossConnect")) Then
                           ' This gives the select "SELECT Assignment GUID as ValueKEY,
                           ' SegmentNumber as DataVALUE, CircuitNumber FROM" the three tables
                           ' listed with commas. The WHERE joins Assignment.SegmentGUID to
                           ' Segment.GUID and Segment.CircuitGUID to Circuit.GUID, and the rows
                           ' are ordered by circuit number, then segment number. The dropdown is
                           ' named from the field constant, not from dCol.ColumnName.
                           BuildDbJoinDropDown(View.Connectivity.Fields.AssignmentGUID.ToString, (New Common.Schema.Assignment).Fn(Schema.Assignment.Fields.GUID, True), {Common.Schema.Segment.Fields.SegmentNumber.ToString, Schema.Circuit.Fields.CircuitNumber.ToString}, New String() {Schema.Assignment.TblName, Common.Schema.Segment.TblName, Schema.Circuit.TblName}, {
                               New String() {(New Common.Schema.Assignment).Fn(Schema.Assignment.Fields.SegmentGUID, True), (New Common.Schema.Segment).Fn(Common.Schema.Segment.Fields.GUID, True)},
                               New String() {(New Common.Schema.Segment).Fn(Common.Schema.Segment.Fields.CircuitGUID, True), (New Schema.Circuit).Fn(Schema.Circuit.Fields.GUID, True)}
                           }, New String() {Schema.Circuit.Fields.CircuitNumber.ToString, Common.Schema.Segment.Fields.SegmentNumber.ToString}, dataValueCaption:="Segment Number")
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                       End If

                   Case View.ConnectivityTerminalList.ViewNameShared & "." & View.ConnectivityTerminalList.Fields.TerminalGUID.ToString
                       If p_modelState.HashTable.ContainsKey("ImportConstant_CrossConnect") AndAlso CBool(p_modelState.HashTable("ImportConstant_CrossConnect")) Then
                           BuildDbDropDown(dCol.ColumnName, Schema.Terminal.TblName, Schema.Terminal.Fields.TerminalGUID.ToString, Schema.Terminal.Fields.BUI.ToString)
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                       End If

                   Case (New Schema.EquipmentServiceItem).Fn(Schema.EquipmentServiceItem.Fields.EquipmentServiceMainGUID, True)
                       If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
                           BuildDbDropDown(dCol.ColumnName, Schema.EquipmentServiceMain.TblName, Schema.EquipmentServiceMain.Fields.GUID.ToString, Schema.EquipmentServiceMain.Fields.Name.ToString)
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                       End If

                   Case View.ConnectivityPathList.ViewNameShared & "." & View.ConnectivityPathList.Fields.ConnectionPathGUID.ToString
                       If p_modelState.HashTable.ContainsKey("ImportConstant_CrossConnect") AndAlso CBool(p_modelState.HashTable("ImportConstant_CrossConnect")) Then
                           BuildDbDropDown(dCol.ColumnName, Schema.ConnectionPath.TblName, Schema.ConnectionPath.Fields.GUID.ToString, Schema.ConnectionPath.Fields.Path_Number.ToString)
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                       End If

                   ' The serial-number and part-number columns both get the list of
                   ' EquipmentServiceMain GUIDs and names. Only the caption differs, and only when
                   ' the import caller flag is present.
                   Case View.EquipmentServiceItemAssignedList.ViewNameShared & "." & View.EquipmentServiceItemAssignedList.AdditionalFields.Serial_Number.ToString
                       If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
                           BuildDbDropDown(dCol.ColumnName, Schema.EquipmentServiceMain.TblName, Schema.EquipmentServiceMain.Fields.GUID.ToString, Schema.EquipmentServiceMain.Fields.Name.ToString)
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                           dCol.Caption = "Equipment"
                       End If


                   Case View.EquipmentServiceItemAssignedList.ViewNameShared & "." & View.EquipmentServiceItemAssignedList.AdditionalFields.Part_Number.ToString
                       If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
                           BuildDbDropDown(dCol.ColumnName, Schema.EquipmentServiceMain.TblName, Schema.EquipmentServiceMain.Fields.GUID.ToString, Schema.EquipmentServiceMain.Fields.Name.ToString)
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                           dCol.Caption = "Part Name"
                       End If

                   Case (New View.EquipmentServiceItemAssignedList).Fn(Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, True)
                       If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
                           BuildDbDropDown(dCol.ColumnName, Schema.EquipmentServiceItem.TblName, Schema.EquipmentServiceItem.Fields.GUID.ToString, Schema.EquipmentServiceItem.Fields.Name.ToString)
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                           dCol.Caption = "Billable Item"
                       End If

                   Case View.EquipmentServiceItemAssignedList.ViewNameShared & "." & View.EquipmentServiceItemAssignedList.AdditionalFields.Return_Policy.ToString
                       If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
                           ' The Type overload of BuildEnumDropDown reads all the enum's values
                           ' and names, with no exclusions, and sorts them by description.
                           BuildEnumDropDown(dCol.ColumnName, GetType(DTO.Table.EquipmentServiceMain.ReturnPolicy), Nothing, Nothing)
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                       End If

                   Case View.EquipmentServiceItemAssignedList.ViewNameShared & "." & View.EquipmentServiceItemAssignedList.AdditionalFields.Inventory_Policy.ToString
                       If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
                           BuildEnumDropDown(dCol.ColumnName, GetType(DTO.Table.EquipmentServiceType.InventoryPolicy), Nothing, Nothing)
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                       End If

                   ' No caller check is made here because
                   ' BuildDropDownForBillingAccountGUID_ImportExternalData makes it itself.
                   ' Without the import flag nothing is built, and the Case Else fallback is not
                   ' reached either.
                   Case (New Schema.BillingAccountAdjustment).Fn(Schema.BillingAccountAdjustment.Fields.BillingAccountGuid, True)
                       BuildDropDownForBillingAccountGUID_ImportExternalData(dCol, p_modelState, hasDto)

                   Case (New Schema.AccountStatusManagement).Fn(Schema.AccountStatusManagement.Fields.BillingAccountGUID, True)
                       BuildDropDownForBillingAccountGUID_ImportExternalData(dCol, p_modelState, hasDto)

                   Case (New Schema.AccountStatusManagement).Fn(Schema.AccountStatusManagement.Fields.Status, True)
                       If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
                           BuildEnumDropDown(dCol.ColumnName, GetType(Schema.BillingAccount.Status), Nothing, Nothing)
                           Display.Properties.ColumnIsDropdown(dCol) = True
                           hasDto = True
                       End If

                   Case Else
                       ' The BilledAssignmentAccounts key cannot be an outer Case, so it is tested
                       ' here, and only for import callers. Continue For stops the generic and
                       ' custom steps, even though the helper builds nothing when the flag is
                       ' missing.
                       If isCaller Then
                           Select Case tblColname
                               Case (New BilledAssignmentAccounts).Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, True)
                                   BuildDropDownForBillingAccountGUID_ImportExternalData(dCol, p_modelState, hasDto)
                                   Continue For
                           End Select
                       End If

                       ' Only Guid columns with a schema reach the relationship-driven path.
                       ' Non-Guid columns, and every column when schemaInfo is Nothing, go
                       ' straight to the custom and secondary steps.
                       If dCol.DataType Is GetType(Guid) AndAlso schemaInfo IsNot Nothing Then
                           Dim hasGenericDDAdded As Boolean = BuildGenericDefaultDropdownIfFound(dCol, schemaInfo, m_DataSet, p_modelState, parentSearchGroup:=parentSearchGroup, customDropDownSearchGroup:=customDropDownSearchGroup)
                           If (hasGenericDDAdded) Then
                               Display.Properties.ColumnIsDropdown(dCol) = True

                               hasDto = True
                           End If
                       End If

                       ' hasDto is still False when the generic path built nothing or was not
                       ' tried. In that case, and only when ShouldLoadCustomDropdown is True, the
                       ' custom and then the secondary standard dropdown are tried.
                       If Not hasDto Then
                           If (getPrimaryDataTableFromSchema) Then Me.GetPrimaryTblNameFromSchema(schemaInfo, dCol, primaryDataTable)

                           If ShouldLoadCustomDropdown Then
                               ' If neither builder succeeds, the column is explicitly marked as
                               ' not a dropdown, which clears any flag set earlier.
                               If Not BuildCustomDropdown(mainTblname, dCol) Then
                                   If Not BuildSecondaryStandardDropdown(mainTblname, dCol) Then Display.Properties.ColumnIsDropdown(dCol) = False
                               End If
                           End If
                       End If

               End Select
               hasDto = False
           Next


           ' The set-GUID dropdown is added once, after the loop, only for cross-connect imports
           ' whose ModelState carries a non-null "DataSet" entry without that table.
           ' BuildImportCrossConnectSetGUIDDropDown then checks m_DataSet again itself.
           If p_modelState IsNot Nothing AndAlso p_modelState.HashTable.ContainsKey("ImportConstant_CrossConnect") AndAlso CBool(p_modelState.HashTable("ImportConstant_CrossConnect")) AndAlso p_modelState.HashTable("DataSet") IsNot Nothing AndAlso Not DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables.Contains(Display.Properties.DropDownTableName(Schema.Assignment.Fields.SetGUID.ToString)) Then
               BuildImportCrossConnectSetGUIDDropDown()
           End If
       End Sub

       ''' <summary>
       ''' Handles the subscriber rank, branch, grade and rate fields, from either the main table or
       ''' the billing account view. It returns False for any other column, which lets the caller
       ''' clear the dropdown flag.
       ''' </summary>
       Private Function BuildSecondaryStandardDropdown(ByVal DataTable As String, ByVal dCol As DataColumn) As Boolean
           Dim retVal As Boolean
           Dim tblColname As String = DataTable & "." & dCol.ColumnName

           Select Case tblColname
               Case SubscriberMain.TblName & "." & SubscriberMain.Fields.Rank.ToString,
                   View.SubscriberBillingAccountView.ViewNameShared & "." & View.SubscriberBillingAccountView.Fields.Rank.ToString,
                   SubscriberMain.TblName & "." & SubscriberMain.Fields.Branch.ToString,
                    View.SubscriberBillingAccountView.ViewNameShared & "." & View.SubscriberBillingAccountView.Fields.Branch.ToString,
                    SubscriberMain.TblName & "." & SubscriberMain.Fields.Grade.ToString,
                    View.SubscriberBillingAccountView.ViewNameShared & "." & View.SubscriberBillingAccountView.Fields.Grade.ToString,
                    SubscriberMain.TblName & "." & SubscriberMain.Fields.Rate.ToString,
                    View.SubscriberBillingAccountView.ViewNameShared & "." & View.SubscriberBillingAccountView.Fields.Rate.ToString

                   BuildSubSpecialDropDown(dCol.ColumnName)
                   Display.Properties.ColumnIsDropdown(dCol) = True
                   retVal = True

               Case Else


           End Select

           Return retVal
       End Function

       ''' <summary>
       ''' Builds a fixed three-entry list for the number type, and reuses the table if one with the
       ''' dropdown name already exists. The column is flagged in both cases. AcceptChanges leaves
       ''' the rows Unchanged so they are not treated as pending inserts.
       ''' </summary>
       Public Sub BuildDropDownForNumberPlanNumberType(ByVal dcNumberType As DataColumn)
           Dim ddTableName As String = DropDownTableName(dcNumberType.ColumnName)
           Dim ds As DataSet = dcNumberType.Table.DataSet

           If Not ds.Tables.Contains(ddTableName) Then
               Dim dt As New DataTable(ddTableName)

               ' ValueKEY takes the column's own data type, so the enum values added below are
               ' stored in the same type as the column they translate.
               dt.Columns.Add("ValueKEY", dcNumberType.DataType)
               dt.Columns.Add("DataVALUE", GetType(String))
               dt.Rows.Add(DTO.Table.NumberPlanListing.NumberType.DID, DTO.Table.NumberPlanListing.NumberType.DID.ToString)
               ' NonDID is the only entry whose text is written out instead of being taken from
               ' the enum name.
               dt.Rows.Add(DTO.Table.NumberPlanListing.NumberType.NonDID, "Non-DID")
               dt.Rows.Add(DTO.Table.NumberPlanListing.NumberType.Reserved, DTO.Table.NumberPlanListing.NumberType.Reserved.ToString)
               dt.AcceptChanges()
               dcNumberType.Table.DataSet.Tables.Add(dt)
           End If

           Display.Properties.ColumnIsDropdown(dcNumberType) = True
       End Sub
       ''' <summary>
       ''' Builds the account number list only for import callers, and then sets the ByRef
       ''' DefaultDropDown to True. Otherwise nothing changes and DefaultDropDown keeps the value
       ''' the caller passed.
       ''' </summary>
       Private Sub BuildDropDownForBillingAccountGUID_ImportExternalData(ByRef dCol As DataColumn, p_modelState As ModelState, ByRef DefaultDropDown As Boolean)
           If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
               BuildDbDropDown(dCol.ColumnName, Schema.BillingAccount.TblName, Schema.BillingAccount.Fields.GUID.ToString, Schema.BillingAccount.Fields.Account_Number.ToString)
               dCol.Caption = "Account Number"
               Display.Properties.ColumnIsDropdown(dCol) = True
               DefaultDropDown = True
           End If
       End Sub

       ''' <summary>
       ''' Returns False without querying for the column named "GUID" and for columns the schema
       ''' does not define. The comments inside mark these cases as places for future logging.
       ''' BuildDropDown never passes searchItem, so that argument is Nothing on that path.
       ''' </summary>
       Private Function BuildGenericDefaultDropdownIfFound(ByVal dCol As DataColumn, ByVal schemaInfo As IClsDataDefinition,
                                  ByVal p_dataSet As DataSet, ByVal p_modelState As ModelState, Optional ByVal searchItem As Unique.Utilities.Search.Item = Nothing, Optional ByVal parentSearchGroup As Group = Nothing, Optional ByVal customDropDownSearchGroup As Group = Nothing) As Boolean
           Dim retVal As Boolean

           'if this fails we need to log the errors so we could add the corresponding schema info
           'schema info can always be added to the first recursive call just before looping  
           'through the data table columns.  This process will not be as efficient so we need to adjust 
           'as we impliment it.
           If dCol.ColumnName <> "GUID" Then
               If schemaInfo.DataFields.Contains(dCol.ColumnName) Then
                   retVal = BuildGenericDefaultDropdownFromSchemaRelationship(dCol, p_dataSet, p_modelState, searchItem, parentSearchGroup, schemaInfo, customDropDownSearchGroup)
               Else
                   'Log any messages based on Schema failure
               End If
           Else
               'Log any messages relating a lack of search group and a need to filter on something other then 
               'the dropdown table when building the GUID dropdown
           End If

           Return retVal
       End Function

       Private Function BuildGenericDefaultDropdownFromSchemaRelationship(ByVal dCol As DataColumn, ByVal p_dataSet As DataSet,
                                                                      ByVal p_modelState As ModelState, Optional ByVal searchItem As Unique.Utilities.Search.Item = Nothing, Optional ByVal parentSearchGroup As Group = Nothing,
                                                                          Optional ByVal parentSchema As IClsDataDefinition = Nothing, Optional ByVal customDropDownSearchGroup As Group = Nothing, Optional ByVal overrideSchemaRelationship As DBField.SchemaRelationship = Nothing) As Boolean
           Dim fieldDef As DBField
           Dim ddTableName As String


           ' parentSchema is optional, but it is used straight away, so every caller must pass it.
           ' The field definition object is shared, and the override branch below changes its
           ' SchemaRelateFilter.
           fieldDef = parentSchema.DataFields(dCol.ColumnName)
           Dim relatedData As DBField.SchemaRelationship
           ' An override relationship is used only in the secondary-relationship recursion further
           ' down. Clearing SchemaRelateFilter stops that inner call from applying the filter
           ' again; the outer call restores it afterwards.
           If (overrideSchemaRelationship Is Nothing) Then
               relatedData = fieldDef.Relationship
           Else
               relatedData = overrideSchemaRelationship
               fieldDef.SchemaRelateFilter = Nothing
           End If


           ' Without a relationship there is nothing to look up. A relationship with no lookup
           ' fields is supported only when it points to the Assignment table, which has its own
           ' builder.
           If relatedData Is Nothing Then
               Return False
           ElseIf relatedData.LookupFields.Length = 0 Then
               'adding this case so that when I write the child relational dropdowns stuff it doesn't just return null and force developers to write code to handle
               'the case of no lookup fields in the child schema relationship.
               Dim assignmentSchema As New Unique.CAIRS.Common.Schema.Assignment()
               If relatedData.RelatedTable = assignmentSchema.TableName Then
                   BuildSpecialAssignmentDropdown(fieldDef)
                   Return True
               Else
                   'Log Nothing Found!
                   Return False
               End If
           End If

           ' If the dropdown table already exists it is reused as is, so no query, filter check or
           ' caption update runs a second time for it.
           ddTableName = DropDownTableName(fieldDef)

           If p_dataSet.Tables.Contains(ddTableName) Then
               Return True
           End If

           ' Site relationships use the preloaded site tree. If the ModelState has no site tree,
           ' this returns False and the column gets no generic dropdown.
           If relatedData.RelatedTable = Unique.CAIRS.Common.Schema.Site.TblName Then
               Return BuildSiteDropdown(dCol)
           End If

           ' Organisation lists are built specially only for visible, editable columns. Read-only
           ' or hidden organisation columns fall through to the generic select below.
           If Display.Properties.ColumnVisible(dCol, True) AndAlso Not Display.Properties.ColumnReadOnly(dCol) Then
               If relatedData.RelatedTable = Unique.CAIRS.Common.Schema.OrgData.TblName Then
                   ' ShouldFilterDropdown is called here without a parent schema, so its
                   ' parent-table row limit does not apply to organisations.
                   Dim shouldFilterByRelationshipKeys As Boolean = p_modelState IsNot Nothing AndAlso ShouldFilterDropdown(p_modelState, False, False, p_dataSet)
                   Return BuildOrganizationDropdown(dCol, shouldFilterByRelationshipKeys)
               End If
           End If

           Dim dbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection()
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           ' The base select lists the related key as ValueKEY and the first lookup field as
           ' DataVALUE, plus any further lookup fields. The branches below then append WHERE
           ' criteria to the same builder.
           Dim sqlBuilder As DAOHelper.DAOCommandBuilder = BuildGenericDropdownSelectSql(m_daoHelper, relatedData)
           Dim skipFill As Boolean = False
           Dim runBasicFilter As Boolean = False
           Dim isCustomDropdown As Boolean
           Dim noDropdown As Boolean
           Dim runCustomFilter As Boolean


           ' A "CustomDropDown" entry in the ModelState overrides the field's own flag, in both
           ' directions.
           If (p_modelState IsNot Nothing AndAlso p_modelState.HashTable.Contains("CustomDropDown")) Then
               isCustomDropdown = CBool(p_modelState.HashTable("CustomDropDown"))
           Else
               isCustomDropdown = fieldDef.CustomDropDown
           End If

           If p_modelState IsNot Nothing Then
               ' A missing or non-Boolean "NoDropDown" entry counts as False.
               noDropdown = ConvHelper.TryBoolean(p_modelState.HashTable("NoDropDown"), False)
               runCustomFilter = ShouldFilterDropdown(p_modelState, isCustomDropdown, noDropdown, p_dataSet, parentSchema)
           End If

           ' A custom dropdown that will not be filtered here is marked preloaded.
           If isCustomDropdown AndAlso Not runCustomFilter Then
               Display.Properties.ColumnDropdownIsPreloaded(dCol) = True
           End If

           ' Fields named Site_GUID or SiteGUID skip the ModelState-driven branches and always get
           ' the default search criteria.
           If p_modelState IsNot Nothing AndAlso fieldDef.PermName <> "Site_GUID" AndAlso
                   fieldDef.PermName <> "Site_GUID".Replace("_", "") Then
               If runCustomFilter Then
                   runBasicFilter = BuildFilteredDropDownFromDropDownFilter(sqlBuilder, fieldDef, relatedData, p_dataSet, parentSchema)
               ElseIf p_modelState.ActionKey.Contains(".INSERT.BEGIN") AndAlso Not isCustomDropdown AndAlso customDropDownSearchGroup Is Nothing OrElse noDropdown Then
                   skipFill = True
               ElseIf p_modelState.ActionKey.Contains(".INSERT.BEGIN") AndAlso Not isCustomDropdown AndAlso customDropDownSearchGroup IsNot Nothing Then
                   Dim ambiguousParentGUID As Guid = customDropDownSearchGroup.AmbiguousParentSearchGuid
                   If ambiguousParentGUID <> Guid.Empty Then
                       Dim recordArrivedFromParent As Boolean = False
                       Dim baseDao As New DAOBase(New DAOBase.DAOBaseHelper("Dropdown", DAOBase.DAOBaseHelper.Options.ExcludeAllActions))
                       For Each df As DBField In relatedData.RelatedSchema.DataFields
                           If df.DataType Is GetType(Guid) Then
                               ' The first Guid field where RecordInUse reports the parent GUID
                               ' becomes the only WHERE condition, and the loop stops there.
                               If baseDao.RecordInUse(m_daoHelper, ambiguousParentGUID, relatedData.RelatedSchema.TableOrViewName, df.NameInView) Then
                                   sqlBuilder.AddRawSQLText(" WHERE ")
                                   sqlBuilder.AddSQLExpression(df.NameInView, "=", ambiguousParentGUID, DbType.Guid)
                                   recordArrivedFromParent = True
                                   Exit For
                               End If
                           End If
                       Next

                       If Not recordArrivedFromParent Then
                           skipFill = True
                       End If
                   Else
                       skipFill = True
                   End If
               Else
                   BuildGenericDefaultDropdown_CreateSearchCriteria(sqlBuilder, fieldDef, p_dataSet, relatedData, searchItem, parentSearchGroup, parentSchema, customDropDownSearchGroup)
               End If
           Else
               BuildGenericDefaultDropdown_CreateSearchCriteria(sqlBuilder, fieldDef, p_dataSet, relatedData, searchItem, parentSearchGroup, parentSchema, customDropDownSearchGroup)
           End If


           ' The connection is assigned but not opened. DbDataAdapter.Fill and FillSchema open a
           ' closed connection themselves and close it again afterwards.
           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection


           If Not skipFill Then
               ' Fill creates the table under the dropdown name. The table cannot exist at this
               ' point, because of the early return above, except in the recursive call, which
               ' runs right after the table was removed.
               dataAdapter.Fill(p_dataSet, ddTableName)
               Dim dropdownView As DataView = New DataView(p_dataSet.Tables(ddTableName))
               ' The parent rows are read from the DataSet table named for the parent schema. That
               ' table must exist whenever runBasicFilter is True.
               Dim assDataTable As DataTable = p_dataSet.Tables(parentSchema.TableOrViewName)

               ' runBasicFilter is True only when BuildFilteredDropDownFromDropDownFilter added
               ' the filter-field criteria. That happens only for exactly one parent row, so this
               ' loop in practice checks that single row's current value against the filtered
               ' list.
               If runBasicFilter Then
                   If (assDataTable.Columns(fieldDef.NameInView).DataType Is GetType(Guid)) Then
                       For Each dr As DataRow In assDataTable.Rows
                           If (dr(fieldDef.NameInView) Is DBNull.Value) Then
                               'pass
                           Else
                               Dim drValue As Guid = CType(dr(fieldDef.NameInView), Guid)
                               ' Null and empty GUIDs are not checked: a record without a value
                               ' cannot conflict with the filter fields.
                               If (drValue = Guid.Empty) Then
                                   Continue For
                               End If
                               Dim guidValue = CType(dr(fieldDef.NameInView), Guid)
                               ' The view is narrowed to the row's current key. A count of zero
                               ' means the saved value is not among the options the related fields
                               ' now allow, so the row gets a column error instead of a silent
                               ' mismatch.
                               dropdownView.RowFilter = "ValueKEY='" & guidValue.ToString & "'"
                               If dropdownView.Count = 0 Then
                                   Dim sb As New Text.StringBuilder
                                   ' Joins the filter field names into readable text, with commas
                                   ' between them and " or " before the last. Three fields A, B
                                   ' and C give "A, B or C"; two give "A or B"; one gives just
                                   ' "A".
                                   For i = 0 To fieldDef.SchemaRelateFilter.FilterFields.Count - 1
                                       If i > 0 AndAlso i < fieldDef.SchemaRelateFilter.FilterFields.Count - 1 Then
                                           sb.Append(", ")
                                       ElseIf i = fieldDef.SchemaRelateFilter.FilterFields.Count - 1 AndAlso i <> 0 Then
                                           sb.Append(" or ")
                                       End If

                                       Dim filter = fieldDef.SchemaRelateFilter.FilterFields.Item(i)
                                       Dim tblName As String
                                       Dim colName As String
                                       ' A dotted name such as "Tbl.Col" is split into table and
                                       ' column. A plain name is looked up in the parent table.
                                       If filter.DropdownFieldName.Contains(".") Then
                                           tblName = filter.DropdownFieldName.Split("."c)(0)
                                           colName = filter.DropdownFieldName.Split("."c)(1)
                                       Else
                                           tblName = assDataTable.TableName
                                           colName = filter.DropdownFieldName
                                       End If
                                       Dim dispName As String
                                       ' The column caption is used when the table and column
                                       ' exist in the DataSet. Otherwise the raw filter field name
                                       ' appears in the message.
                                       If (p_dataSet.Tables.Contains(tblName) AndAlso p_dataSet.Tables(tblName).Columns.Contains(colName)) Then
                                           dispName = p_dataSet.Tables(tblName).Columns(colName).Caption
                                       Else
                                           dispName = filter.DropdownFieldName
                                       End If
                                       sb.Append(dispName)
                                   Next

                                   ' A new message goes in front of any error already on the
                                   ' column, so earlier validation messages are kept.
                                   If (dr.GetColumnError(fieldDef.NameInView) = "") Then
                                       dr.SetColumnError(fieldDef.NameInView, "The associated value(s) " & sb.ToString & ", DO NOT relate to this value.")
                                   Else
                                       dr.SetColumnError(fieldDef.NameInView, "The associated value(s) " & sb.ToString & ", DO NOT relate to this value. " & dr.GetColumnError(fieldDef.NameInView))
                                   End If
                                   'In case of 2 ORs we will merge the second or into this query if it exists
                                   If fieldDef.SchemaRelateFilter IsNot Nothing AndAlso fieldDef.SchemaRelateFilter.SecondarySchemaRelationship IsNot Nothing Then
                                       p_dataSet.Tables.Remove(ddTableName)
                                       Dim oldSchemaFilter = fieldDef.SchemaRelateFilter
                                       BuildGenericDefaultDropdownFromSchemaRelationship(dCol, p_dataSet, p_modelState, searchItem, parentSearchGroup, parentSchema, customDropDownSearchGroup, fieldDef.SchemaRelateFilter.SecondarySchemaRelationship)
                                       fieldDef.SchemaRelateFilter = oldSchemaFilter
                                   End If
                               End If
                           End If
                       Next
                   End If
               End If
           Else
               ' When the fill is skipped, only the columns are created. The dropdown table then
               ' exists with its ValueKEY and DataVALUE layout and no rows, which the UI can load
               ' later.
               dataAdapter.FillSchema(p_dataSet, SchemaType.Source, ddTableName)
           End If
           ' The DataVALUE caption comes from the first lookup field, with every "&" replaced by a
           ' space; for example "First&Last" becomes "First Last".
           p_dataSet.Tables(ddTableName).Columns("DataVALUE").Caption = Replace(relatedData.LookupFields(0), "&", Space(1))

           Return True
       End Function

       ''' <summary>
       ''' Decides whether a relationship dropdown should be narrowed to the keys in the loaded
       ''' data. Custom and no-dropdown fields, and parent tables over 500 rows, are never filtered.
       ''' ".SELECT" actions always are. For other actions, any search text except "=" turns
       ''' filtering off. After that, an empty DataSet filters, and otherwise only a first table of
       ''' 500 rows or fewer does (501 rows gives False).
       ''' </summary>
       Private Shared Function ShouldFilterDropdown(ByVal p_modelState As ModelState, ByVal isCustomDropDown As Boolean,
                                                    ByVal noDropDown As Boolean, ByVal dsData As DataSet, Optional ByVal parentSchema As IClsDataDefinition = Nothing) As Boolean
           If isCustomDropDown Then
               Return False
           End If

           If noDropDown Then
               Return False
           End If

           If parentSchema IsNot Nothing Then
               ' The parent table is looked up by name and its row count read directly, so it must
               ' already be in the DataSet whenever parentSchema is passed.
               Dim parentTable As DataTable = dsData.Tables(parentSchema.TableOrViewName)
               If parentTable.Rows.Count > 500 Then
                   Return False
               End If
           End If

           'Get Dropdown query based on the what search string should be used based on Relationship
           If p_modelState.ActionKey.Contains(".SELECT") Then
               Return True
           Else
               If p_modelState.HashTable.Contains("SearchController_SearchText") Then
                   Dim searchtext As String = p_modelState.HashTable("SearchController_SearchText").ToString
                   If searchtext <> "=" Then
                       Return False
                   End If
               End If
               ' Only Tables(0) is examined here, whatever table the dropdown belongs to.
               If ADOMod.IsDatasetWithRows(dsData) = False Then
                   Return True

               Else
                   If dsData.Tables(0).Rows.Count > 500 Then
                       Return False
                   End If
                   Return True
               End If
           End If
       End Function

       ''' <summary>
       ''' Appends " WHERE (" with one RelatedGUID equality per parent row joined by " OR ", then
       ''' ")". For a single parent row it may also add the filter-field conditions. It returns True
       ''' only when those extra conditions were considered, which tells the caller to check the
       ''' loaded rows against the list.
       ''' </summary>
       Public Shared Function BuildFilteredDropDownFromDropDownFilter(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal fieldDef As DBField, ByVal relatedData As SchemaRelationship,
                                  ByVal ds As DataSet, ByVal dataDef As IClsDataDefinition) As Boolean
           Dim filter As Unique.Utilities.DBField.SchemaRelationshipFilter = fieldDef.SchemaRelateFilter
           If fieldDef.SchemaRelateFilter IsNot Nothing Then
               ' When the filter says the secondary relationship applies, that relationship
               ' provides the key column and the filter is dropped. Only the key list is then
               ' applied, and the method returns False.
               If (filter.UseSecondarSchemaAsPrimary(ds)) Then
                   relatedData = filter.SecondarySchemaRelationship
                   filter = Nothing
               End If
           End If

           Dim coList As Integer = 0
           Dim strAndOr As String
           sqlBuilder.AddRawSQLText(" WHERE (")
           Dim dt As DataTable = ds.Tables(dataDef.TableOrViewName)
           ' With no parent rows, the list is restricted to the empty GUID and closed with ")",
           ' and no filter fields are added.
           If dt.Rows.Count = 0 Then
               'Search by empty guid
               sqlBuilder.AddSQLExpression(relatedData.RelatedGUID, "=", Guid.Empty, System.Data.DbType.Guid)
               sqlBuilder.AddRawSQLText(")")
               Return False
           End If
           For i = 0 To dt.Rows.Count - 1
               Dim value As Object = dt.Rows(i).Item(fieldDef.NameInView)

               ' Each row adds "RelatedGUID=" followed by a Guid parameter named after the field
               ' plus the row index. With two rows this gives the key field compared with its
               ' parameters 0 and 1, joined by " OR ".
               sqlBuilder.AddRawSQLText(relatedData.RelatedGUID & "=")
               sqlBuilder.AddSQLParameter(relatedData.RelatedGUID & i.ToString, value, System.Data.DbType.Guid)
               If i < dt.Rows.Count - 1 Then
                   sqlBuilder.AddRawSQLText(" OR ")
               End If
           Next

           sqlBuilder.AddRawSQLText(")")

           If filter Is Nothing Then
               Return False
           End If

           If filter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.Custom_Use_Only Then
               Return False
           End If

           ' More than one parent row has no single set of filter values to take, so only the key
           ' list is kept.
           If dt.Rows.Count > 1 Then
               Return False
           End If

           ' The "all fields" types join the conditions with AND; any other type joins them with
           ' OR.
           If filter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent OrElse
                   filter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.AllFieldsRequired Then
               strAndOr = " AND "
           Else
               strAndOr = " OR "
           End If

           Dim coListChanged As Boolean = False
           ' Each filter field that can be found in the DataSet adds a condition. The first one
           ' opens " AND (" and later ones are joined with strAndOr. A missing field throws for
           ' the two "required" types and is skipped for the others.
           Do While coList < filter.FilterFields.Count

               Dim f As DBField.FilterField = filter.FilterFields.Item(coList)
               Dim ddListTblName As String
               Dim ddListFieldName As String

               If f.DropdownFieldName.Contains(".") Then
                   ddListTblName = f.DropdownFieldName.Split("."c)(0)
                   ddListFieldName = f.DropdownFieldName.Split("."c)(1)
               Else
                   ddListTblName = dataDef.TableOrViewName
                   ddListFieldName = f.DropdownFieldName
               End If


               Dim dtList As DataTable = Nothing
               If ds.Tables.Contains(ddListTblName) Then
                   dtList = ds.Tables(ddListTblName)
               End If
               If dtList IsNot Nothing AndAlso dtList.Columns.Contains(ddListFieldName) AndAlso dtList.Rows.Count > 0 Then

                   If Not coListChanged Then sqlBuilder.AddRawSQLText(" AND (") Else sqlBuilder.AddRawSQLText(strAndOr)
                   ' Only the first row of the source table supplies the comparison value.
                   Dim colValue As Object = dtList.Rows(0).Item(ddListFieldName)
                   Dim AndOrHasbeenUsed As Boolean = False
                   ' AllFieldsPresent always allows a NULL value, and also allows equality when
                   ' the value is not null. A value of 5 in field X gives "X IS NULL  or "
                   ' followed by the X = 5 expression. A null value under any type gives only the
                   ' IS NULL test.
                   If colValue Is DBNull.Value OrElse filter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent Then
                       sqlBuilder.AddRawSQLText(ddListFieldName & " IS NULL ")
                       AndOrHasbeenUsed = True
                   End If
                   If colValue IsNot DBNull.Value Then
                       If AndOrHasbeenUsed Then
                           sqlBuilder.AddRawSQLText(" or ")
                       End If
                       sqlBuilder.AddSQLExpression(ddListFieldName, "=", colValue, DAOHelper.GetDBTypeValue(colValue.GetType))
                   End If
                   coListChanged = True
               Else
                   If filter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.AllFieldsRequired OrElse
                      filter.TypeOfFilter = DBField.SchemaRelationshipFilter.FilterType.EitherOrFieldsRequired Then
                       Throw New InvalidOperationException("Missing required field " & ddListFieldName & " to build the drop-down")
                   End If
               End If
               coList = coList + 1
           Loop
           If coListChanged Then
               sqlBuilder.AddRawSQLText(")")
           End If
           ' This returns True even when no filter field could be added, so the caller still
           ' checks the loaded rows.
           Return True
       End Function

       ''' <summary>
       ''' Builds the site list from a copy of the first table of the ModelState's
       ''' "SiteTree_Dataset", so the site tree and the dropdown show the same rows, and marks it
       ''' preloaded. It returns True if the table already exists, and False when there is no
       ''' ModelState or the site tree is empty.
       ''' </summary>
       Friend Function BuildSiteDropdown(ByVal dcSiteGuid As DataColumn) As Boolean
           Dim ddTableName As String = Display.Properties.DropDownTableName(dcSiteGuid.ColumnName)
           Dim ds As DataSet = m_DataSet

           If (ds.Tables.Contains(ddTableName)) Then
               Return True
           End If

           If Not m_modelState Is Nothing Then
               Dim SiteTreeDataSet As DataSet = DirectCast(m_modelState.HashTable("SiteTree_Dataset"), DataSet)
               If ADOMod.IsDatasetWithRows(SiteTreeDataSet) Then
                   Dim treeDT As DataTable = SiteTreeDataSet.Tables(0)
                   ' A copy is added because a DataTable can belong to only one DataSet, and
                   ' renaming the original would change the site tree's own table.
                   Dim siteDT As DataTable = treeDT.Copy
                   siteDT.TableName = ddTableName
                   ds.Tables.Add(siteDT)
                   Display.Properties.ColumnDropdownIsPreloaded(dcSiteGuid) = True
                   Return True
               End If
           End If

           Return False
       End Function

       Friend Function BuildOrganizationDropdown(ByVal dcOrgGuid As DataColumn, ByVal isFiltered As Boolean) As Boolean
           Dim ret = False
           ' A filtered list holds only the organisations referenced by the loaded rows. An
           ' unfiltered list loads the full organisation dropdown.
           If isFiltered = True Then
               Dim ddTableName As String = Unique.CAIRS.Common.Display.Properties.DropDownTableName(dcOrgGuid.ColumnName)
               Dim ds As DataSet = m_DataSet

               If (ds.Tables.Contains(ddTableName)) Then
                   Return True
               End If

               Dim dt As New DataTable(DropDownTableName(dcOrgGuid.ColumnName))

               dt.Columns.Add(New DataColumn("ValueKEY", GetType(Guid)))
               dt.Columns.Add(New DataColumn("DataVALUE", GetType(String)))
               ds.Tables.Add(dt)

               Dim excludeOrgPath As Boolean
               ' A system setting decides whether the organisation path is added to the shown
               ' name.
               Using sysSetting As Setting.System.LoadValueByName = New Setting.System.LoadValueByName
                   excludeOrgPath =
                       sysSetting.GetValueAsBoolean("Exclude_Organization_Path_from_Organization_Name", False)
               End Using

               If ADOMod.IsDatasetWithRows(m_DataSet) Then
                   Using pathloader As Common.Helpers.DAOCore.Organization.PathLoader = New Common.Helpers.DAOCore.Organization.PathLoader
                       ' One entry is added per row of Tables(0), so two rows with the same
                       ' organisation give two entries. Tables(0) must be the table that holds the
                       ' organisation column.
                       For Each ddrow As DataRow In m_DataSet.Tables(0).Rows
                           Dim orgGuid As Guid = GuidHelper.ObjectToGuid(ddrow.Item(dcOrgGuid.ColumnName))
                           Dim orgRec As Helpers.DTOBasic.Organization.OrgRecord = pathloader.LoadOrgRecord(orgGuid)
                           Dim drNew As DataRow = dt.NewRow
                           drNew("ValueKEY") = orgRec.Guid
                           If excludeOrgPath Then
                               drNew("DataVALUE") = orgRec.Name
                           Else
                               ' With the path included, an entry reads as the name, then " ~~~ ",
                               ' then the path loaded for that organisation.
                               drNew("DataVALUE") = orgRec.Name & " ~~~ " & orgRec.Path
                           End If
                           dt.Rows.Add(drNew)
                       Next
                   End Using

               End If

               Display.Properties.ColumnIsDropdown(dcOrgGuid) = True
               ret = True
           Else
               Dim ddTableName As String = Unique.CAIRS.Common.Display.Properties.DropDownTableName(dcOrgGuid.ColumnName)
               Dim ds As DataSet = m_DataSet
               If (ds.Tables.Contains(ddTableName)) Then
                   ret = True
               Else
                   Dim ddDef As New Common.Helpers.DAOCore.Organization.Dropdown
                   ' The unfiltered list comes whole from Organization.Dropdown.LoadDropdown and
                   ' is only renamed to the dropdown name before it is added.
                   Dim dt = ddDef.LoadDropdown
                   dt.TableName = Display.Properties.DropDownTableName(dcOrgGuid)
                   ds.Tables.Add(dt)
                   Display.Properties.ColumnIsDropdown(dcOrgGuid) = True
                   ret = True
               End If
           End If

           Return ret
       End Function

       ''' <summary>
       ''' Wraps the builder-based overload for callers that have only a helper. The returned
       ''' builder holds the SELECT (and FROM) text, ready for a WHERE clause.
       ''' </summary>
       Public Shared Function BuildGenericDropdownSelectSql(ByVal helper As DAOHelper, ByVal valueKeyFieldName As String, ByVal lookupFieldNames As String(), ByVal tableName As String, Optional ByVal includeFROMClause As Boolean = True) As DAOHelper.DAOCommandBuilder
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(helper)
           BuildGenericDropdownSelectSql(sqlBuilder, valueKeyFieldName, lookupFieldNames, tableName, includeFROMClause)
           Return sqlBuilder

       End Function

       ''' <summary>
       ''' Takes the key, lookup fields and table from the relationship, so a relationship with no
       ''' lookup fields would fail when lookupFieldNames(0) is read.
       ''' </summary>
       Public Shared Function BuildGenericDropdownSelectSql(ByVal helper As DAOHelper, ByVal relatedData As DBField.SchemaRelationship, Optional ByVal includeFROMClause As Boolean = True) As DAOHelper.DAOCommandBuilder
           Return BuildGenericDropdownSelectSql(helper, relatedData.RelatedGUID, relatedData.LookupFields, relatedData.RelatedTable, includeFROMClause)
       End Function

       ''' <summary>
       ''' Produces "SELECT DISTINCT [T].Key as ValueKEY, [T].L0 as DataVALUE, [T].L1 FROM [T]" (a table name may hold spaces). Every
       ''' column carries the table prefix, extra lookup fields keep their own names, and
       ''' lookupFieldNames must hold at least one name.
       ''' </summary>
       Public Shared Sub BuildGenericDropdownSelectSql(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal valueKeyFieldName As String, ByVal lookupFieldNames As String(), ByVal tableName As String, Optional ByVal includeFROMClause As Boolean = True)
           Dim tblNamePlusDot As String = "[" & tableName & "]."
           sqlBuilder.AddRawSQLText("SELECT DISTINCT ")
           sqlBuilder.AddRawSQLText(tblNamePlusDot)
           sqlBuilder.AddRawSQLText(valueKeyFieldName)
           sqlBuilder.AddRawSQLText(" as ")
           sqlBuilder.AddRawSQLText("ValueKEY")
           sqlBuilder.AddRawSQLText(", ")
           sqlBuilder.AddRawSQLText(tblNamePlusDot)
           sqlBuilder.AddRawSQLText(lookupFieldNames(0))
           sqlBuilder.AddRawSQLText(" as ")
           sqlBuilder.AddRawSQLText("DataVALUE")
           If lookupFieldNames.Length > 1 Then
               For counter As Integer = 1 To lookupFieldNames.Length - 1
                   sqlBuilder.AddRawSQLText(", ")
                   sqlBuilder.AddRawSQLText(tblNamePlusDot)
                   sqlBuilder.AddRawSQLText(lookupFieldNames(counter))
               Next
           End If
           If includeFROMClause Then
               sqlBuilder.AddRawSQLText(" FROM ")
               sqlBuilder.AddRawSQLText("[" & tableName & "]")
           End If

       End Sub
       ''' <summary>
       ''' Writes the same text as the DAOCommandBuilder overload, but for any ICommandBuilder. The
       ''' two bodies must be changed together to keep the column layout the same.
       ''' </summary>
       Public Shared Sub BuildGenericDropdownSelectSql(ByVal sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder, ByVal valueKeyFieldName As String, ByVal lookupFieldNames As String(), ByVal tableName As String, Optional ByVal includeFROMClause As Boolean = True)
           Dim tblNamePlusDot As String = "[" & tableName & "]."
           sqlBuilder.AddRawSQLText("SELECT DISTINCT ")
           sqlBuilder.AddRawSQLText(tblNamePlusDot)
           sqlBuilder.AddRawSQLText(valueKeyFieldName)
           sqlBuilder.AddRawSQLText(" as ")
           sqlBuilder.AddRawSQLText("ValueKEY")
           sqlBuilder.AddRawSQLText(", ")
           sqlBuilder.AddRawSQLText(tblNamePlusDot)
           sqlBuilder.AddRawSQLText(lookupFieldNames(0))
           sqlBuilder.AddRawSQLText(" as ")
           sqlBuilder.AddRawSQLText("DataVALUE")
           If lookupFieldNames.Length > 1 Then
               For counter As Integer = 1 To lookupFieldNames.Length - 1
                   sqlBuilder.AddRawSQLText(", ")
                   sqlBuilder.AddRawSQLText(tblNamePlusDot)
                   sqlBuilder.AddRawSQLText(lookupFieldNames(counter))
               Next
           End If
           If includeFROMClause Then
               sqlBuilder.AddRawSQLText(" FROM ")
               sqlBuilder.AddRawSQLText("[" & tableName & "]")
           End If

       End Sub

       ''' <summary>
       ''' Lists the key and every lookup field, e.g. " GROUP BY [T].Key, [T].L0, [T].L1". The leading
       ''' space lets it follow other SQL text directly.
       ''' </summary>
       Public Shared Function BuildGenericDropdownGroupBySql(ByVal guidFieldName As String, ByVal lookupFieldNames As String(), ByVal tableName As String) As String
           Dim retVal As New System.Text.StringBuilder
           Dim tblNamePlusDot As String = "[" & tableName & "]."

           retVal.Append(" GROUP BY ")
           retVal.Append(tblNamePlusDot)
           retVal.Append(guidFieldName)
           For counter As Integer = 0 To lookupFieldNames.Length - 1
               retVal.Append(", ")
               retVal.Append(tblNamePlusDot)
               retVal.Append(lookupFieldNames(counter))
           Next
           Return retVal.ToString
       End Function

       ''' <summary>
       ''' Takes the key, the lookup fields and the table from the relationship, so the GROUP BY
       ''' lists the same columns as BuildGenericDropdownSelectSql for that relationship.
       ''' </summary>
       Public Shared Function BuildGenericDropdownGroupBySql(ByVal relatedData As DBField.SchemaRelationship) As String
           Return BuildGenericDropdownGroupBySql(relatedData.RelatedGUID, relatedData.LookupFields, relatedData.RelatedTable)
       End Function

       ''' <summary>
       ''' Adds the default criteria in a fixed order: the pre-search item, the parent search group,
       ''' the profile site limit, and the custom group's ambiguous parent. addedWhereClause starts
       ''' as the pre-search result and is passed ByRef, so only the first condition written gets "
       ''' WHERE " and the rest get " AND ".
       ''' </summary>
       Private Sub BuildGenericDefaultDropdown_CreateSearchCriteria(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal fieldDef As DBField,
                             ByVal p_dataSet As DataSet, ByVal relatedData As DBField.SchemaRelationship, ByVal searchItem As Unique.Utilities.Search.Item, ByVal parentSearchGroup As Group, ByVal parentSchema As IClsDataDefinition, ByVal customDropDownSearchGroup As Group)
           Dim addedWhereClause As Boolean

           addedWhereClause = BuildGenericDefaultDropdown_CreateSearchCriteria_AddPreSearchItem(sqlBuilder, searchItem)
           If parentSearchGroup IsNot Nothing Then
               ' Parent criteria are copied only for simple groups, meaning no nested groups and
               ' either an AND operator or a single item. Mixed OR groups cannot be turned into
               ' ANDed conditions.
               If parentSearchGroup.Groups.Count = 0 AndAlso (parentSearchGroup.SearchOperator(False) = SearchOperator.[And].ToString OrElse parentSearchGroup.Items.Count = 1) Then
                   Dim groupItem As Item
                   For Each groupItem In parentSearchGroup.Items
                       ' An item on "GUID" filters from the main row's own value, an item on this
                       ' field filters the key directly, and any other item filters through a
                       ' related field that shares its parent table.
                       If groupItem.FieldName = "GUID" Then
                           BuildGenericDefaultDropdown_CreateSearchCriteria_FromSchema(sqlBuilder, relatedData, fieldDef, addedWhereClause)
                       ElseIf groupItem.FieldName = fieldDef.PermName Then
                           BuildGenericDefaultDropdown_CreateSearchCriteria_FromLogicalParent(sqlBuilder, groupItem, relatedData, addedWhereClause)
                       Else
                           BuildGenericDefaultDropdown_CreateSearchCriteria_FromCommonParent(sqlBuilder, groupItem, parentSchema, relatedData, addedWhereClause)
                       End If
                   Next
               End If
           End If

           ' Site limits apply to everyone who is not a system administrator, and also to
           ' subscribers even when they are administrators.
           If Not m_userPrivileges.IsSystemAdministrator OrElse m_userPrivileges.IsSubscriber Then
               If (m_userPrivileges.LimitDropdownsBySite AndAlso Not relatedData.IgnoreSiteLimit) Then
                   ' The SiteTreeSearchPanel is supposed to set this ModelState.HashTable entry so that we avoid
                   ' filtering the Site table, which would remove the top element of the tree.
                   If relatedData.RelatedTable = Unique.CAIRS.Common.Schema.Site.TblName Then
                       Dim FilterBySiteTable = True
                       ' Any error reading the flag, including a Nothing m_modelState, is
                       ' swallowed and filtering stays on.
                       Try
                           If m_modelState.HashTable("IgnoreProfileDataLimitByFilters") IsNot Nothing Then
                               FilterBySiteTable = False
                           End If
                       Catch ex As Exception
                           ' pass 
                       End Try
                       If FilterBySiteTable Then
                           BuildGenericDefaultDropdown__AddWhereOrAndClause(sqlBuilder, addedWhereClause)
                           sqlBuilder.AddRawSQLText(m_userPrivileges.SiteIDSearchText(Unique.CAIRS.Common.Schema.Site.TblName, Unique.CAIRS.Common.Schema.Site.Fields.GUID.ToString, False))
                           addedWhereClause = True
                       End If
                   Else
                       ' Normally the code will execute this case - meaning will run code so that this drop down table
                       ' is filtered to the supplied list of sites in the profile
                       Dim displaySchema As New Display.Defaults.DisplaySchemaData
                       displaySchema.SourceSchema = relatedData.RelatedSchema
                       ' CheckForAndSetupSiteLimit decides whether the related schema has a site
                       ' field. Only then is the profile's site filter added, on that field.
                       If displaySchema.CheckForAndSetupSiteLimit Then
                           BuildGenericDefaultDropdown__AddWhereOrAndClause(sqlBuilder, addedWhereClause)
                           sqlBuilder.AddRawSQLText(m_userPrivileges.SiteIDSearchText(relatedData.RelatedTable, displaySchema.SiteField.NameInView, False))
                           addedWhereClause = True
                       End If
                   End If
               End If
           End If

           If customDropDownSearchGroup IsNot Nothing Then
               Dim ambiguousParentGUID As Guid = customDropDownSearchGroup.AmbiguousParentSearchGuid
               ' An empty ambiguous parent ends the method here; nothing after this block runs,
               ' because this block is last.
               If (ambiguousParentGUID = Guid.Empty) Then Return

               Dim baseDao As New DAOBase(New DAOBase.DAOBaseHelper("Dropdown", DAOBase.DAOBaseHelper.Options.ExcludeAllActions))
               For Each df As DBField In relatedData.RelatedSchema.DataFields
                   If df.DataType Is GetType(Guid) Then
                       ' The first Guid field that holds the parent GUID adds a filter, and the
                       ' loop stops.
                       If baseDao.RecordInUse(m_daoHelper, ambiguousParentGUID, relatedData.RelatedSchema.TableOrViewName, df.NameInView) Then
                           BuildGenericDefaultDropdown__AddWhereOrAndClause(sqlBuilder, addedWhereClause)
                           sqlBuilder.AddSQLExpression(df.NameInView, "=", ambiguousParentGUID, DbType.Guid)
                           Exit For
                       End If
                       ' For a Guid field other than "GUID", a parent search item on the same
                       ' field with the same GUID also adds the filter, and this ends the method.
                       If Not df.PermName = "GUID" Then
                           If parentSearchGroup IsNot Nothing Then
                               For Each searchGroupItem In parentSearchGroup.Items
                                   If searchGroupItem.ParameterDataType = DbType.Guid Then
                                       ' ParameterValue is converted to Guid implicitly; only
                                       ' items typed DbType.Guid get this far.
                                       Dim searchGuid As Guid = searchGroupItem.ParameterValue
                                       If searchGuid = ambiguousParentGUID Then
                                           If searchGroupItem.FieldName = df.PermName Then
                                               BuildGenericDefaultDropdown__AddWhereOrAndClause(sqlBuilder, addedWhereClause)
                                               sqlBuilder.AddSQLExpression(df.NameInView, "=", ambiguousParentGUID, DbType.Guid)
                                               Return
                                           End If
                                       End If
                                   End If
                               Next
                           End If
                       End If

                   End If
               Next
           End If
       End Sub

       ''' <summary>
       ''' Starts the WHERE clause with the caller's search item and returns True, so later criteria
       ''' are joined with " AND ". Without an item, it adds nothing and returns False.
       ''' </summary>
       Private Function BuildGenericDefaultDropdown_CreateSearchCriteria_AddPreSearchItem(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder,
                                                                                          ByVal searchItem As Item) As Boolean
           If searchItem IsNot Nothing Then
               sqlBuilder.AddRawSQLText(" WHERE ")
               sqlBuilder.AddSQLExpression(searchItem.FieldName, searchItem.SearchOperator, searchItem.ParameterValue, searchItem.ParameterDataType)
               Return True
           Else
               Return False
           End If
       End Function


       ''' <summary>
       ''' Uses only the first row of the main table. It returns quietly when there are no rows, the
       ''' column is missing, or the value is not a Guid, so on an empty table the dropdown is not
       ''' narrowed.
       ''' </summary>
       Private Sub BuildGenericDefaultDropdown_CreateSearchCriteria_FromSchema(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal relatedData As DBField.SchemaRelationship,
           ByVal fieldDef As DBField, ByRef addedWhereClause As Boolean)

           If m_dtMain.Rows.Count = 0 Then Return
           If Not m_dtMain.Columns.Contains(fieldDef.PermName) Then Return

           Dim sValue As Object = m_dtMain.Rows(0).Item(fieldDef.PermName)

           If Not TypeOf sValue Is Guid Then Return

           Dim value As Guid = CType(sValue, Guid)
           ' When the relationship limits results, the list is narrowed to the single related
           ' record the row points to.
           If relatedData.LimitDropdownResults Then
               BuildGenericDefaultDropdown__AddWhereOrAndClause(sqlBuilder, addedWhereClause)
               sqlBuilder.AddSQLExpression(relatedData.RelatedGUID, "=", value, DbType.Guid)
           Else
               ' Otherwise, every related field that has its own limiting relationship is looked
               ' up with ExecuteScalarByRecord against the related table, the row's value and
               ' "GUID". Each non-null result adds an equality condition on that field, joined
               ' with AND.
               For Each df As DBField In relatedData.RelatedSchema.DataFields
                   If df.Relationship IsNot Nothing AndAlso df.Relationship.LimitDropdownResults Then
                       Dim subDaoHelper As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(sqlBuilder.daoHelper)
                       Dim subAdapter As System.Data.Common.DbDataAdapter = sqlBuilder.daoHelper.DB.GetDataAdapter()
                       Dim baseDao As New DAOBase(New DAOBase.DAOBaseHelper("Terminal", DAOBase.DAOBaseHelper.Options.ExcludeAllActions))
                       Dim dict As Object = baseDao.ExecuteScalarByRecord(sqlBuilder.daoHelper, relatedData.RelatedTable, df.NameInView, value, "GUID")
                       If dict IsNot DBNull.Value Then
                           Dim otherGuid As Guid = CType(dict, Guid)
                           BuildGenericDefaultDropdown__AddWhereOrAndClause(sqlBuilder, addedWhereClause)
                           sqlBuilder.AddSQLExpression(df.NameInView, "=", otherGuid, DbType.Guid)
                       End If
                   End If
               Next
           End If
       End Sub

       ''' <summary>
       ''' Puts the parent item's value straight on the related key, using the item's own parameter
       ''' type.
       ''' </summary>
       Private Sub BuildGenericDefaultDropdown_CreateSearchCriteria_FromLogicalParent(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal parentItem As Item, ByVal relatedData As DBField.SchemaRelationship,
                           ByRef addedWhereClause As Boolean)
           BuildGenericDefaultDropdown__AddWhereOrAndClause(sqlBuilder, addedWhereClause)
           sqlBuilder.AddSQLExpression(relatedData.RelatedGUID, "=", parentItem.ParameterValue, parentItem.ParameterDataType)
       End Sub

       ''' <summary>
       ''' The parent item's field and a field of the related schema point at the same table. The
       ''' parent value then filters that related field, so the list keeps only records that share
       ''' the parent. Each matching field adds its own ANDed condition, on PermName, and only Guid
       ''' values are used.
       ''' </summary>
       Private Sub BuildGenericDefaultDropdown_CreateSearchCriteria_FromCommonParent(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal parentItem As Item, ByVal parentSchema As IClsDataDefinition, ByVal relatedData As DBField.SchemaRelationship, ByRef addedWhereClause As Boolean)
           Dim parentDBField = parentSchema.DataFields(parentItem.FieldName)
           If parentDBField.Relationship IsNot Nothing Then
               For Each df As DBField In relatedData.RelatedSchema.DataFields
                   If df.Relationship IsNot Nothing Then
                       If df.Relationship.RelatedTable = parentDBField.Relationship.RelatedTable Then
                           If TypeOf (parentItem.ParameterValue) Is Guid Then
                               Dim value As Object = parentItem.ParameterValue
                               Dim guidValue As Guid = CType(value, Guid)
                               BuildGenericDefaultDropdown__AddWhereOrAndClause(sqlBuilder, addedWhereClause)
                               sqlBuilder.AddSQLExpression(df.PermName, "=", guidValue, DbType.Guid)
                           End If
                       End If
                   End If
               Next
           End If
       End Sub

       ''' <summary>
       ''' The first call writes " WHERE " and sets the flag; each later call writes " AND ". Two
       ''' conditions therefore give " WHERE a AND b".
       ''' </summary>
       Private Sub BuildGenericDefaultDropdown__AddWhereOrAndClause(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder,
                                                    ByRef addedWhereClause As Boolean)
           If addedWhereClause Then
               sqlBuilder.AddRawSQLText(" AND ")
           Else
               sqlBuilder.AddRawSQLText(" WHERE ")
               addedWhereClause = True
           End If
       End Sub

       ''' <summary>
       ''' Both overloads pass the call on to Display.Properties.DropDownTableName, so names built
       ''' here match the ones the display layer looks up.
       ''' </summary>
       Public Shared Overloads ReadOnly Property DropDownTableName(ByVal field As Unique.Utilities.DBField) As String
           Get
               Return Display.Properties.DropDownTableName(field)
           End Get
       End Property

       Public Shared Overloads ReadOnly Property DropDownTableName(ByVal fieldNameInView As String) As String
           Get
               Return Display.Properties.DropDownTableName(fieldNameInView)
           End Get
       End Property

       ''' <summary>
       ''' Handles Assignment relationships that have no lookup fields. For each distinct assignment
       ''' GUID in the main column, it reads the assignment row and takes the first non-null column
       ''' other than the key, then makes the shown text from that column's name and value. Any
       ''' existing table with the dropdown name is replaced.
       ''' </summary>
       Private Sub BuildSpecialAssignmentDropdown(ByVal fieldDef As DBField)
           Dim dtMain As DataTable = m_dtMain
           Dim drMain As DataRow
           Dim dcMain As DataColumn = dtMain.Columns(fieldDef.NameInView)

           Dim guidList As New List(Of Guid)
           Dim assignmentSchema As New Unique.CAIRS.Common.Schema.Assignment()
           Dim relatedGuid As Object
           ' Rows are chosen with the ADOMod.SQLExpr filter on the column. DBNull values are still
           ' skipped and repeated GUIDs added once, so each assignment is queried only one time.
           For Each drMain In dtMain.Select(ADOMod.SQLExpr(dcMain.ColumnName, "NULL", False, " IS ", True, "", True))
               relatedGuid = drMain.Item(dcMain)
               If Not relatedGuid Is DBNull.Value AndAlso Not guidList.Contains(CType(relatedGuid, Guid)) Then
                   guidList.Add(CType(relatedGuid, Guid))
               End If
           Next

           'table to execute the select command to load the assignment type field
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           sqlBuilder.AddRawSQLText("SELECT * FROM ")
           sqlBuilder.AddRawSQLText(assignmentSchema.TableName)
           sqlBuilder.AddRawSQLText(" WHERE ")
           ' The command has exactly one parameter, whose value is swapped for each GUID in the
           ' loop. Parameters(0) below relies on this being the only parameter.
           sqlBuilder.AddSQLExpression(assignmentSchema.Fn(Schema.Assignment.Fields.GUID), "=", Guid.Empty, DbType.Guid)

           Dim dbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection()
           Dim dbCommand As System.Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
           dbCommand.Connection = dbConnection

           'table to hold the drop down look up table
           Dim dtLookup As New DataTable(DropDownTableName(fieldDef))
           dtLookup.Columns.Add(New DataColumn("ValueKEY", GetType(Guid)))
           dtLookup.Columns.Add(New DataColumn("DataVALUE", GetType(String)))

           Dim keyColumnName As String = assignmentSchema.Fn(Schema.Assignment.Fields.GUID, False)
           Dim dr As System.Data.Common.DbDataReader
           Dim columnOrdinal As Integer

           ' The connection is opened here because data readers need an open connection. Unlike
           ' the adapters' Fill, ExecuteReader does not open it, and the Finally block closes it
           ' again.
           dbConnection.Open()

           Try
               ' A SchemaOnly read returns column details without rows; it is used only to find
               ' the key column's ordinal once.
               dr = dbCommand.ExecuteReader(CommandBehavior.SchemaOnly)
               Try
                   columnOrdinal = dr.GetOrdinal(keyColumnName)
                   dr.Close()
                   For Each assignmentGuid As Guid In guidList
                       dbCommand.Parameters(0).Value = assignmentGuid
                       dr = dbCommand.ExecuteReader(CommandBehavior.SingleRow)
                       If dr.HasRows Then
                           dr.Read()
                           Dim casType As String = String.Empty
                           Dim casGuid As Guid = Guid.Empty
                           For cols As Integer = 0 To dr.FieldCount - 1
                               ' The key column is skipped. The first non-null remaining column is
                               ' read with GetGuid, so it must hold a GUID, and it decides the
                               ' assignment type.
                               If cols <> columnOrdinal Then
                                   If Not dr.Item(cols) Is DBNull.Value Then
                                       casType = dr.GetName(cols)
                                       casGuid = dr.GetGuid(cols)
                                       BuildSpecialAssignmentDropdown_AddItem(dtLookup, casType, assignmentGuid, casGuid)
                                       Exit For
                                   End If
                               End If
                           Next
                       End If
                       dr.Close()
                   Next

                   'update the data set to hold this look up table for the drop down
                   If (m_DataSet.Tables.Contains(dtLookup.TableName)) Then
                       m_DataSet.Tables.Remove(dtLookup.TableName)
                   End If

                   m_DataSet.Tables.Add(dtLookup)
               Finally
                   If Not dr.IsClosed Then
                       dr.Close()
                   End If
               End Try
           Finally
               dbConnection.Close()
           End Try
       End Sub

       ''' <summary>
       ''' Adds one row per assignment. Set assignments show a billed assignment value, with "(Set
       ''' Device)" when either lookup throws. Segment assignments use the segment's assignment
       ''' name. Any other type shows the column name in brackets, so a column "Xyz" gives
       ''' "&lt;&lt;Xyz Assignment&gt;&gt;".
       ''' </summary>
       Private Sub BuildSpecialAssignmentDropdown_AddItem(ByVal dtDropDown As DataTable, ByVal assnType As String, ByVal assignmentGuid As Guid, ByVal relatedGuid As Guid)
           Dim drDropDown As DataRow = dtDropDown.NewRow()

           'first load the data row to be added to the dropdown table
           drDropDown.Item("ValueKEY") = assignmentGuid
           Select Case assnType
               Case Schema.Assignment.Fields.SetGUID.ToString()
                   Dim baseDao As DAOBase = New DAOBase(Nothing)
                   Try
                       ' The first scalar read maps the billed assignment to its set association
                       ' key, and the second reads the UniqueID for it. A non-Guid or missing
                       ' result makes CType throw, which leads to the fallback text.
                       Dim prikey As Object = baseDao.ExecuteScalarByRecord(m_daoHelper, BilledAssignmentSetMainAssoc.TblName,
                                                                            BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID.ToString, relatedGuid, BilledAssignmentSetMainAssoc.Fields.SetMainGUID.ToString)
                       drDropDown.Item("DataVALUE") = CStr(baseDao.ExecuteScalarByRecord(m_daoHelper,
                                                      Schema.BilledAssignment.TblName,
                                                      Schema.BilledAssignment.Fields.UniqueID.ToString,
                                                      CType(prikey, Guid),
                                                      Schema.BilledAssignment.Fields.BilledAssignmentGUID.ToString))
                   Catch ex As Exception
                       'code to ride if the assignment is not billed
                       drDropDown.Item("DataVALUE") = "(Set Device)"
                   End Try

               Case Schema.Assignment.Fields.SegmentGUID.ToString()
                   Dim segmentDao As New Segment
                   drDropDown.Item("DataVALUE") = segmentDao.GetSegmentAssignmentName(relatedGuid, m_daoHelper)
               Case Else
                   drDropDown.Item("DataVALUE") = "<<" & assnType & " Assignment>>"
           End Select
           dtDropDown.Rows.Add(drDropDown)
       End Sub

       ''' <summary>
       ''' Looks up a custom dropdown definition by column name. When there is none, or building it
       ''' fails, it returns False. On success the column is flagged as dropdown and preloaded. The
       ''' table name argument takes no part in the lookup.
       ''' </summary>
       Function BuildCustomDropdown(ByVal tableName As String, ByVal dCol As DataColumn) As Boolean

           Dim customDd As New CustomDropdown
           Dim customDDGUID As Guid
           'check if custom dropdown is true
           customDDGUID = customDd.GetCustomDropDownGUID(dCol.ColumnName)
           If customDDGUID = Guid.Empty Then 'If no guid, no custom dropdown found
               Return False
           Else 'If there is a GUID then we can proceed
               If Not customDd.BuildCustomDBDropdown(customDDGUID, dCol.ColumnName, m_DataSet) Then
                   Return False
               End If
           End If

           Display.Properties.ColumnIsDropdown(dCol) = True
           Display.Properties.ColumnDropdownIsPreloaded(dCol) = True
           Return True

       End Function

       ''' <summary>
       ''' Builds a fixed list with the values 1 and 2, each used as both key and text. Columns
       ''' added by name alone are String columns, so the values are stored as "1" and "2".
       ''' </summary>
       Private Sub BuildNENADropDown(ByVal p_colName As String)
           Dim dt As New DataTable
           Dim newRow As DataRow
           Dim ddName As String

           Dim dtExists As Boolean
           'Create the columns of the current dataTable

           dt.Columns.Add("ValueKey")
           dt.Columns.Add("DataVALUE")

           'Creating amount of rows that we need for Dropdown
           For coS = 0 To 1
               newRow = dt.NewRow
               newRow(0) = coS + 1
               newRow(1) = coS + 1
               dt.Rows.Add(newRow)
           Next

           ddName = "DropDown_" & p_colName
           dt.TableName = ddName

           ' The existence check compares each table's ToString, which is the table name when no
           ' display expression is set. If the table exists, the new one is discarded.
           For coR As Integer = 0 To m_DataSet.Tables.Count - 1
               If m_DataSet.Tables(coR).ToString = ddName Then
                   dtExists = True
                   Exit For
               End If
           Next
           If dtExists = False Then
               m_DataSet.Tables.Add(dt)
           End If
       End Sub

       ''' <summary>
       ''' Builds a fixed list of eight entries without a query. The loop index 0 to 7 is shifted by
       ''' 3, giving the values 3 to 10 stored as strings in both columns.
       ''' </summary>
       Private Sub BuildExtensionLengthDropDown(ByVal p_colName As String)
           Dim dt As New DataTable
           Dim newRow As DataRow
           Dim ddName As String

           Dim dtExists As Boolean
           'Create the columns of the current dataTable

           dt.Columns.Add("ValueKey")
           dt.Columns.Add("DataVALUE")

           'Creating amount of rows that we need for Dropdown
           For coS = 0 To 7
               newRow = dt.NewRow
               newRow(0) = coS + 3
               newRow(1) = coS + 3
               dt.Rows.Add(newRow)
           Next

           ddName = "DropDown_" & p_colName
           dt.TableName = ddName

           For coR As Integer = 0 To m_DataSet.Tables.Count - 1
               If m_DataSet.Tables(coR).ToString = ddName Then
                   dtExists = True
                   Exit For
               End If
           Next
           If dtExists = False Then
               m_DataSet.Tables.Add(dt)
           End If
       End Sub

       ''' <summary>
       ''' Builds "SELECT K as ValueKEY, A as DataVALUE, B, C  FROM T" from key K, shown columns A,
       ''' B, C and table T, with no DISTINCT, WHERE or ORDER BY. The result goes into "DropDown_"
       ''' plus the column name. No existence check is made, so a second call adds its rows to the
       ''' same table.
       ''' </summary>
       Private Sub BuildDbDropDown(ByVal dropDownColumnName As String, ByVal tableName As String, ByVal valueKeyColumnName As String, ByVal ParamArray displayKeyColumnName As String())
           Dim dbConnection As System.Data.Common.DbConnection

           dbConnection = m_daoHelper.DB.CreateConnection()

           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           Dim ddName As String
           sqlBuilder.AddRawSQLText("SELECT " & valueKeyColumnName & " as ValueKEY, ")
           ' With a single shown column, no trailing comma is written. Extra columns are separated
           ' by ", ", and the last one ends with a space before FROM.
           If displayKeyColumnName.Length > 1 Then
               sqlBuilder.AddRawSQLText(displayKeyColumnName(0) & " as DataVALUE, ")
           Else
               sqlBuilder.AddRawSQLText(displayKeyColumnName(0) & " as DataVALUE")
           End If

           For counter As Integer = 1 To displayKeyColumnName.Length - 1
               If counter = displayKeyColumnName.Length - 1 Then
                   sqlBuilder.AddRawSQLText(displayKeyColumnName(counter) & " ")
               Else
                   sqlBuilder.AddRawSQLText(displayKeyColumnName(counter) & ", ")
               End If
           Next

           sqlBuilder.AddRawSQLText(" FROM " & tableName)

           ddName = "DropDown_" & dropDownColumnName
           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection
           dataAdapter.Fill(m_DataSet, ddName)

       End Sub

       ''' <summary>
       ''' Works like BuildDbDropDown, but can narrow the rows. A search item takes precedence and
       ''' adds " WHERE " plus its expression. Otherwise whereClause is appended straight after the
       ''' table name, so it must bring its own leading space and WHERE keyword.
       ''' </summary>
       Private Sub BuildDbDropDown_Add_Search(ByVal dropDownColumnName As String, ByVal tableName As String, ByVal valueKeyColumnName As String, ByVal whereClause As String, ByVal SearchItem As Search.Item, ByVal ParamArray displayKeyColumnName As String())
           Dim dbConnection As System.Data.Common.DbConnection
           dbConnection = m_daoHelper.DB.CreateConnection()
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           Dim ddName As String
           sqlBuilder.AddRawSQLText("SELECT " & valueKeyColumnName & " as ValueKEY, ")
           If displayKeyColumnName.Length > 1 Then
               sqlBuilder.AddRawSQLText(displayKeyColumnName(0) & " as DataVALUE, ")
           Else
               sqlBuilder.AddRawSQLText(displayKeyColumnName(0) & " as DataVALUE")
           End If

           For counter As Integer = 1 To displayKeyColumnName.Length - 1
               If counter = displayKeyColumnName.Length - 1 Then
                   sqlBuilder.AddRawSQLText(displayKeyColumnName(counter) & " ")
               Else
                   sqlBuilder.AddRawSQLText(displayKeyColumnName(counter) & ", ")
               End If
           Next

           sqlBuilder.AddRawSQLText(" FROM " & tableName)
           ddName = "DropDown_" & dropDownColumnName
           If SearchItem IsNot Nothing Then
               BuildGenericDefaultDropdown_CreateSearchCriteria_AddPreSearchItem(sqlBuilder, SearchItem)
           ElseIf whereClause <> String.Empty Then
               sqlBuilder.AddRawSQLText(whereClause)
           End If
           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection
           dataAdapter.Fill(m_DataSet, ddName)
       End Sub

       ''' <summary>
       ''' This is a static helper method for adding WPF Dropdowns throughout the application
       ''' </summary>
       Public Shared Sub BuildDbDropDown_Helper(ByVal p_DataSet As DataSet, ByVal dropDownColumnName As String, ByVal tableName As String, ByVal valueKeyColumnName As String, ByVal ParamArray displayKeyColumnName As String())
           ' Creates its own helper so it can be called without an instance. The result goes into
           ' the given DataSet under "DropDown_" plus the column name, and the SQL is laid out as
           ' in BuildDbDropDown.
           Dim helper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
           Dim dbConnection As System.Data.Common.DbConnection = helper.DB.CreateConnection()
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(helper)
           Dim dataAdapter As System.Data.Common.DbDataAdapter = helper.DB.GetDataAdapter()
           Dim ddName As String


           sqlBuilder.AddRawSQLText("SELECT " & valueKeyColumnName & " as ValueKEY, ")
           If displayKeyColumnName.Length > 1 Then
               sqlBuilder.AddRawSQLText(displayKeyColumnName(0) & " as DataVALUE, ")
           Else
               sqlBuilder.AddRawSQLText(displayKeyColumnName(0) & " as DataVALUE")
           End If

           For counter As Integer = 1 To displayKeyColumnName.Length - 1
               If counter = displayKeyColumnName.Length - 1 Then
                   sqlBuilder.AddRawSQLText(displayKeyColumnName(counter) & " ")
               Else
                   sqlBuilder.AddRawSQLText(displayKeyColumnName(counter) & ", ")
               End If
           Next

           sqlBuilder.AddRawSQLText(" FROM " & tableName)

           ddName = "DropDown_" & dropDownColumnName
           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection
           dataAdapter.Fill(p_DataSet, ddName)

       End Sub

       ''' <summary>
       ''' Builds a lookup over several tables joined through WHERE equalities, with optional
       ''' sorting and captions. It does nothing when there is no DataSet or the dropdown table
       ''' already exists, so the first list built for that name is kept.
       ''' </summary>
       Private Sub BuildDbJoinDropDown(ByVal dropDownColumnName As String, ByVal valueKeyColumnName As String, ByVal displayKeyColumnName As String(),
                                        ByVal tableNames As String(), ByVal joinPairs As String()(),
                              Optional sortCols As String() = Nothing, Optional isDescending As Boolean = False, Optional dataValueCaption As String = Nothing)
           Dim ddName As String = Display.Properties.DropDownTableName(dropDownColumnName)
           If m_DataSet Is Nothing OrElse m_DataSet.Tables.Contains(ddName) Then Exit Sub

           Dim dbConnection As System.Data.Common.DbConnection
           dbConnection = m_daoHelper.DB.CreateConnection()
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           sqlBuilder.AddRawSQLText("SELECT " & valueKeyColumnName & " as ValueKEY, ")
           sqlBuilder.AddRawSQLText(displayKeyColumnName(0) & " as DataVALUE")
           If displayKeyColumnName IsNot Nothing AndAlso displayKeyColumnName.Length > 1 Then
               For counter As Integer = 1 To displayKeyColumnName.Length - 1
                   sqlBuilder.AddCommaToSQLText()
                   sqlBuilder.AddRawSQLText(displayKeyColumnName(counter))
               Next
           End If

           sqlBuilder.AddRawSQLText(" FROM ")

           Dim tableName As String
           ' The tables are listed with commas, and each join pair adds "a=b"; the pairs are
           ' joined by " and ". For example, tables {A, B} and pair {A.x, B.y} give "FROM A,B
           ' WHERE A.x=B.y".
           For Each tableName In tableNames
               sqlBuilder.AddRawSQLText(tableName)
               If tableName <> tableNames(tableNames.Length - 1) Then
                   sqlBuilder.AddCommaToSQLText()
               End If
           Next

           sqlBuilder.AddRawSQLText(" WHERE ")
           For counter As Integer = 0 To joinPairs.Length - 1
               Dim joinPair As String() = joinPairs(counter)
               sqlBuilder.AddRawSQLText(joinPair(0))
               sqlBuilder.AddRawSQLText("=")
               sqlBuilder.AddRawSQLText(joinPair(1))
               If counter <> joinPairs.Length - 1 Then sqlBuilder.AddRawSQLText(" and ")
           Next

           If (sortCols IsNot Nothing) Then
               sqlBuilder.AddRawSQLText(" ORDER BY ")
               For counter2 As Integer = 0 To sortCols.Length - 1
                   sqlBuilder.AddRawSQLText(sortCols(counter2))
                   If counter2 <> sortCols.Length - 1 Then sqlBuilder.AddRawSQLText(",")
               Next

               ' DESC follows only the last sort column. With sorts {P, Q}, "ORDER BY P,Q DESC"
               ' sorts P ascending and Q descending.
               If (isDescending) Then
                   sqlBuilder.AddRawSQLText(" DESC")
               End If
           End If

           Dim dbCommand As System.Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)

           Dim dt As Data.DataTable = m_daoHelper.FillDataTable(dbCommand, ddName, False, False)
           m_DataSet.Tables.Add(dt)
           ' A string compared with Nothing through = also matches an empty string, so "" gets the
           ' formatted default caption as well.
           If dataValueCaption = Nothing Then
               dataValueCaption = Utilities.StringManip.FormatVariableNameForDisplay(displayKeyColumnName(0))
           End If
           m_DataSet.Tables(ddName).Columns("DataVALUE").Caption = dataValueCaption
           If displayKeyColumnName.Length > 1 Then
               For cntr As Integer = 1 To displayKeyColumnName.Length - 1
                   ' Extra columns are looked up by the shown names exactly as passed. A name that
                   ' differs from the result column's name would not be found here.
                   m_DataSet.Tables(ddName).Columns(displayKeyColumnName(cntr)).Caption = Utilities.StringManip.FormatVariableNameForDisplay(displayKeyColumnName(cntr))
               Next
           End If
       End Sub

       ''' <summary>
       ''' All enum overloads end here, where DropDownHelper builds the key/value table in m_DataSet
       ''' from parallel value and name arrays, leaves out the excluded values, and sorts by the
       ''' given option.
       ''' </summary>
       Private Sub BuildEnumDropDown(ByVal p_colName As String, ByVal enumValues As System.Array, ByVal enumNames As System.Array, ByVal lstEnumExcludedValues As List(Of Object), Optional ByVal sortOption As EnumSortOption = EnumSortOption.ByDescription)
           Dim ddHelper As DropDownHelper = New DropDownHelper()
           ddHelper.BuildKeyValueDropdown(m_DataSet, p_colName, enumValues, enumNames, lstEnumExcludedValues, sortOption)
       End Sub

       Private Sub BuildEnumDropDown(ByVal p_colName As String, ByVal enumType As Type, ByVal lstEnumExcludedValues As List(Of Object),
                                     Optional ByVal sortOption As EnumSortOption = EnumSortOption.ByDescription)
           ' Enum.GetValues and Enum.GetNames return their items in the same order, sorted by the
           ' underlying value, so index i of both arrays belongs to the same member.
           BuildEnumDropDown(p_colName, [Enum].GetValues(enumType), [Enum].GetNames(enumType), lstEnumExcludedValues, sortOption)
       End Sub

       Private Sub BuildEnumDropDown(Of EnumType)(ByVal colName As String, ByVal ddMgr As DBField.EnumDropdownManagerClass(Of EnumType))
           If ddMgr.Descriptions Is Nothing Then
               BuildEnumDropDown(colName, [Enum].GetValues(ddMgr.EnumType), [Enum].GetNames(ddMgr.EnumType), ddMgr.LstEnumExcludedValues, ddMgr.EnumDropDownSort)
           Else
               ' With descriptions, each shown name becomes "Key - Value"; for example, key Active
               ' with description "In use" gives "Active - In use". The values still come from
               ' GetValues, so the descriptions must list one entry per member in that same order.
               Dim descriptions = ddMgr.Descriptions.Select(Function(k) New With {.Name = $"{k.Key.ToString} - {k.Value}"})
               BuildEnumDropDown(colName, [Enum].GetValues(ddMgr.EnumType), descriptions.Select(Function(d) d.Name).ToArray, ddMgr.LstEnumExcludedValues, ddMgr.EnumDropDownSort)
           End If
       End Sub

       ''' <summary>
       ''' Lists the distinct custom field values, each used as both key and text. If no row has a
       ''' non-empty key, a single "N/A" entry is added so the dropdown is never blank.
       ''' </summary>
       Private Sub BuildCustomFieldGroup(ByVal p_colname As String)
           Dim dbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim wfcf As New Unique.CAIRS.Common.Schema.WorkFlowCustomField
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           Dim ddName As String
           Dim addedValues As Boolean = False
           'addedvalues will be true if there is an option to select from

           sqlBuilder.AddRawSQLText("SELECT DISTINCT " & wfcf.Fn(Schema.WorkFlowCustomField.Fields.CustomFieldValue) & " as ValueKEY, ")
           sqlBuilder.AddRawSQLText(wfcf.Fn(Schema.WorkFlowCustomField.Fields.CustomFieldValue) & " as DataVALUE ")
           sqlBuilder.AddRawSQLText("From " & wfcf.TableName)

           ddName = "DropDown_" & p_colname
           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection
           dataAdapter.Fill(m_DataSet, ddName)

           For Each row As DataRow In m_DataSet.Tables.Item(ddName).Rows
               ' A null database value comes back as DBNull, whose ToString is "", so it does not
               ' count as a real option. A table holding only null values gets the "N/A" row.
               If DirectCast(row.Item("ValueKEY"), Object) IsNot Nothing Then
                   If Not DirectCast(row.Item("ValueKEY"), Object).ToString.Equals("") Then
                       addedValues = True
                   End If
               End If
           Next

           If Not addedValues Then
               Dim newRow As DataRow = DirectCast(m_DataSet.Tables(ddName).NewRow, DataRow)
               newRow("ValueKEY") = "N/A"
               newRow("DataVALUE") = "N/A"
               m_DataSet.Tables(ddName).Rows.Add(newRow)
               m_DataSet.Tables(ddName).AcceptChanges()
           End If

       End Sub

       ''' <summary>
       ''' Lists unassigned billing accounts that belong to this subscriber or have no subscriber.
       ''' The subscriber GUID is written into the SQL as quoted text in Guid.ToString's default
       ''' format, not as a parameter.
       ''' </summary>
       Private Sub BuildAccountNumberDropDown(ByVal p_colname As String, ByVal subGUID As Guid)

           Dim dbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection()
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim unassignedBillingAccounts As New Unique.CAIRS.Common.Schema.View.UnassignedSubBillingAccounts
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           Dim ddName As String

           sqlBuilder.AddRawSQLText("Select " & unassignedBillingAccounts.Fn(View.UnassignedSubBillingAccounts.Fields.GUID) & " as ValueKEY, ")
           sqlBuilder.AddRawSQLText(unassignedBillingAccounts.Fn(View.UnassignedSubBillingAccounts.Fields.Account_Number) & " as DataVALUE ")
           sqlBuilder.AddRawSQLText(" FROM " & unassignedBillingAccounts.ViewName)
           sqlBuilder.AddRawSQLText(" WHERE (" & unassignedBillingAccounts.Fn(View.UnassignedSubBillingAccounts.Fields.SubscriberGUID) & " = '" & subGUID.ToString & "' OR ")
           sqlBuilder.AddRawSQLText(unassignedBillingAccounts.Fn(View.UnassignedSubBillingAccounts.Fields.SubscriberGUID) & " IS NULL )")

           ddName = "DropDown_" & p_colname
           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection
           dataAdapter.Fill(m_DataSet, ddName)

       End Sub

       Private Sub BuildConfigPkgWorkFlowDropDown(ByVal p_colname As String)
           Dim dbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim wf As New Unique.CAIRS.Common.Schema.WorkFlowMain
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           Dim ddName As String
           sqlBuilder.AddRawSQLText("SELECT " & wf.Fn(Schema.WorkFlowMain.Fields.GUID) & " as ValueKEY, ")
           sqlBuilder.AddRawSQLText(wf.Fn(Schema.WorkFlowMain.Fields.WorkFlow_Name) & " as DataVALUE")
           sqlBuilder.AddRawSQLText(" FROM " & wf.TableName)
           sqlBuilder.AddRawSQLText(" WHERE ")
           ' Only order work flows are offered: a package starts a work order.
           sqlBuilder.AddSQLExpression(wf.Fn(Schema.WorkFlowMain.Fields.IsTroubleWorkFlow), "=", False, DbType.Boolean)
           ddName = "DropDown_" & p_colname

           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection
           dataAdapter.Fill(m_DataSet, ddName)
           ' The column is flagged on m_DataSet.Tables(0), so the first table must be the one
           ' holding this column.
           Display.Properties.ColumnIsDropdown(m_DataSet.Tables(0).Columns(p_colname)) = True

       End Sub

       Private Sub BuildAddressDropDown(ByVal p_colname As String)
           Dim dbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim ba As New Unique.CAIRS.Common.Schema.Address
           Dim addressID As String = ba.Fn(Schema.Address.Fields.GUID)
           Dim ln1 As String = ba.Fn(Schema.Address.Fields.Street)
           Dim ln2 As String = ba.Fn(Unique.CAIRS.Common.Schema.Address.Fields.Line2)
           Dim city As String = ba.Fn(Unique.CAIRS.Common.Schema.Address.Fields.City)
           Dim state As String = ba.Fn(Unique.CAIRS.Common.Schema.Address.Fields.State_Province)
           Dim ddName As String
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()

           sqlBuilder.AddRawSQLText("SELECT " & addressID & " as ValueKEY, ")
           sqlBuilder.AddRawSQLText(ln1 + " + ', ' + ")
           sqlBuilder.AddRawSQLText(" CASE WHEN " & ln2 & " IS NULL THEN '' ELSE " & ln2 & " END + ', ' + ")
           sqlBuilder.AddRawSQLText(" CASE WHEN " & city & " IS NULL THEN '' ELSE " & city & " END + ' ' + ")
           sqlBuilder.AddRawSQLText(" CASE WHEN " & state & " IS NULL THEN '' ELSE " & state & " END as DataVALUE")
           sqlBuilder.AddRawSQLText(" FROM " & ba.TableName)
           sqlBuilder.AddRawSQLText(" ORDER BY ")
           sqlBuilder.AddRawSQLText(city & ", " & ln2 & ", " & state & ", " & ln1)

           ddName = "DropDown_" & p_colname
           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection
           dataAdapter.Fill(m_DataSet, ddName)
           Display.Properties.ColumnIsDropdown(m_DataSet.Tables(0).Columns(p_colname)) = True
       End Sub

       ''' <summary>
       ''' Builds a distinct, sorted list of one subscriber field (rank, branch, grade or rate),
       ''' chosen by comparing the column name with each field's Fn text. As with the custom field
       ''' list, a result with no non-empty key gets a single "N/A" entry.
       ''' </summary>
       Private Sub BuildSubSpecialDropDown(ByVal p_colname As String)
           Dim dbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim sub_main As New Unique.CAIRS.Common.Schema.SubscriberMain
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           Dim ddName As String
           Dim addedValues As Boolean = False
           'addedvalues will be true if there is an option to select from

           Select Case p_colname

               Case sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Rank)
                   sqlBuilder.AddRawSQLText("SELECT DISTINCT " & sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Rank) & " as ValueKEY, ")
                   sqlBuilder.AddRawSQLText(sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Rank) & " as DataVALUE ")
                   sqlBuilder.AddRawSQLText("From " & sub_main.TableName)
                   sqlBuilder.AddRawSQLText(" ORDER  BY " & sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Rank))

               Case sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Branch)
                   sqlBuilder.AddRawSQLText("SELECT DISTINCT " & sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Branch) & " as ValueKEY, ")
                   sqlBuilder.AddRawSQLText(sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Branch) & " as DataVALUE ")
                   sqlBuilder.AddRawSQLText("From " & sub_main.TableName)
                   sqlBuilder.AddRawSQLText(" ORDER BY " & sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Branch))

               Case sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Grade)
                   sqlBuilder.AddRawSQLText("SELECT DISTINCT " & sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Grade) & " as ValueKEY, ")
                   sqlBuilder.AddRawSQLText(sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Grade) & " as DataVALUE ")
                   sqlBuilder.AddRawSQLText("From " & sub_main.TableName)
                   sqlBuilder.AddRawSQLText(" ORDER BY " & sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Grade))

               Case sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Rate)
                   sqlBuilder.AddRawSQLText("SELECT DISTINCT " & sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Rate) & " as ValueKEY, ")
                   sqlBuilder.AddRawSQLText(sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Rate) & " as DataVALUE ")
                   sqlBuilder.AddRawSQLText("From " & sub_main.TableName)
                   sqlBuilder.AddRawSQLText(" ORDER BY " & sub_main.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Rate))
           End Select

           ddName = "DropDown_" & p_colname
           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection
           dataAdapter.Fill(m_DataSet, ddName)

           For Each row As DataRow In m_DataSet.Tables.Item(ddName).Rows
               If DirectCast(row.Item("ValueKEY"), Object) IsNot Nothing Then
                   If Not DirectCast(row.Item("ValueKEY"), Object).ToString.Equals("") Then
                       addedValues = True
                   End If
               End If
           Next

           If Not addedValues Then
               Dim newRow As DataRow = DirectCast(m_DataSet.Tables(ddName).NewRow, DataRow)
               newRow("ValueKEY") = "N/A"
               newRow("DataVALUE") = "N/A"
               m_DataSet.Tables(ddName).Rows.Add(newRow)
               m_DataSet.Tables(ddName).AcceptChanges()
           End If

       End Sub

       Private Sub BuildSwitchFeatureDropDown(ByVal p_colName As String, ByVal searchGroup As Unique.Utilities.Search.Group)
           Dim dbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim featureMfg As New Unique.CAIRS.Common.Schema.View.FkmFeatureManufacturer
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           Dim ddName As String

           ' The feature list must be narrowed. A missing or empty group throws instead of loading
           ' every feature of every switch.
           If searchGroup Is Nothing OrElse searchGroup.Items.Count = 0 Then
               Throw New UniqueException("SwitchFeature dropdown list must be filtered by SwitchType and Category.  Be sure to pass in the SwitchType and Category on the InsertBegin action.")
           End If

           sqlBuilder.AddRawSQLText("SELECT " & featureMfg.Fn(View.FkmFeatureManufacturer.Fields.Feature_GUID) & " AS ValueKEY," & featureMfg.Fn(View.FkmFeatureManufacturer.Fields.Feature_Name) & " AS DataVALUE")
           sqlBuilder.AddRawSQLText(" FROM " & featureMfg.ViewName & " ")
           sqlBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
           sqlBuilder.AddRawSQLText(" ORDER BY " & featureMfg.Fn(View.FkmFeatureManufacturer.Fields.Feature_Name) + " ")

           ddName = "DropDown_" & p_colName
           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection
           dataAdapter.Fill(m_DataSet, ddName)

       End Sub

       ''' <summary>
       ''' Uses the same view and filter rules as the feature list. Here the key is the row's GUID,
       ''' and the shown text and sort order come from Feature_GUID.
       ''' </summary>
       Private Sub BuildSwitchFeatureCodeDropDown(ByVal p_colName As String, ByVal searchGroup As Unique.Utilities.Search.Group)
           Dim dbConnection As System.Data.Common.DbConnection = m_daoHelper.DB.CreateConnection
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim featureMfg As New Unique.CAIRS.Common.Schema.View.FkmFeatureManufacturer
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           Dim ddName As String

           If searchGroup Is Nothing OrElse searchGroup.Items.Count = 0 Then
               Throw New UniqueException("SwitchFeatureCode dropdown list must be filtered by SwitchType and Category.  Be sure to pass in the SwitchType and Category on the InsertBegin action.")
           End If

           sqlBuilder.AddRawSQLText("SELECT " & featureMfg.Fn(View.FkmFeatureManufacturer.Fields.GUID) & " AS ValueKEY," & featureMfg.Fn(View.FkmFeatureManufacturer.Fields.Feature_GUID) & " AS DataVALUE")
           sqlBuilder.AddRawSQLText(" FROM " & featureMfg.ViewName & " ")
           sqlBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
           sqlBuilder.AddRawSQLText(" ORDER BY " & featureMfg.Fn(View.FkmFeatureManufacturer.Fields.Feature_GUID) + " ")

           ddName = "DropDown_" & p_colName
           dataAdapter.SelectCommand = sqlBuilder.BuildDbCommand(True)
           dataAdapter.SelectCommand.Connection = dbConnection
           dataAdapter.Fill(m_DataSet, ddName)

       End Sub

       ''' <summary>
       ''' Lists every assignment that has a set with a primary number, keyed by the assignment GUID
       ''' and showing the directory number and port name. PortDetail is LEFT JOINed, so sets
       ''' without a port still appear with a null port name. An existing table is kept.
       ''' </summary>
       Private Sub BuildImportCrossConnectSetGUIDDropDown()
           Dim ddName As String = Display.Properties.DropDownTableName(Schema.Assignment.Fields.SetGUID.ToString)
           If m_DataSet Is Nothing OrElse m_DataSet.Tables.Contains(ddName) Then Exit Sub

           Dim dbConnection As System.Data.Common.DbConnection
           dbConnection = m_daoHelper.DB.CreateConnection()
           Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(m_daoHelper)
           Dim dataAdapter As System.Data.Common.DbDataAdapter = m_daoHelper.DB.GetDataAdapter()
           sqlBuilder.AddRawSQLText("SELECT ")
           sqlBuilder.AddRawSQLText((New Common.Schema.Assignment).Fn(Schema.Assignment.Fields.GUID, True))
           sqlBuilder.AddRawSQLText(" AS ValueKEY")
           sqlBuilder.AddRawSQLText(",")
           sqlBuilder.AddRawSQLText(Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet.Fields.Directory_Number.ToString)
           sqlBuilder.AddRawSQLText(" AS DataVALUE")
           sqlBuilder.AddRawSQLText(",")
           sqlBuilder.AddRawSQLText(Unique.CAIRS.Common.Schema.PortDetail.Fields.Port_Name.ToString)
           sqlBuilder.AddRawSQLText(" FROM ")
           sqlBuilder.AddRawSQLText(Unique.CAIRS.Common.Schema.Assignment.TblName)
           sqlBuilder.AddRawSQLText(" INNER JOIN ")
           sqlBuilder.AddRawSQLText(Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet.ViewNameShared)
           sqlBuilder.AddRawSQLText(" ON ")
           sqlBuilder.AddRawSQLText((New Common.Schema.Assignment).Fn(Schema.Assignment.Fields.SetGUID, True))
           sqlBuilder.AddRawSQLText("=")
           sqlBuilder.AddRawSQLText((New Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet).Fn(Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet.Fields.GUID, True))
           sqlBuilder.AddRawSQLText(" INNER JOIN ")
           sqlBuilder.AddRawSQLText(Unique.CAIRS.Common.Schema.SetMain.TblName)
           sqlBuilder.AddRawSQLText(" ON ")
           sqlBuilder.AddRawSQLText((New Common.Schema.Assignment).Fn(Schema.Assignment.Fields.SetGUID, True))
           sqlBuilder.AddRawSQLText("=")
           sqlBuilder.AddRawSQLText((New Unique.CAIRS.Common.Schema.SetMain).Fn(Unique.CAIRS.Common.Schema.SetMain.Fields.GUID, True))
           sqlBuilder.AddRawSQLText(" LEFT JOIN ")
           sqlBuilder.AddRawSQLText(Unique.CAIRS.Common.Schema.PortDetail.TblName)
           sqlBuilder.AddRawSQLText(" ON ")
           sqlBuilder.AddRawSQLText((New Unique.CAIRS.Common.Schema.SetMain).Fn(Unique.CAIRS.Common.Schema.SetMain.Fields.PortGUID, True))
           sqlBuilder.AddRawSQLText("=")
           sqlBuilder.AddRawSQLText((New Unique.CAIRS.Common.Schema.PortDetail).Fn(Unique.CAIRS.Common.Schema.PortDetail.Fields.GUID, True))
           sqlBuilder.AddRawSQLText(" ORDER BY ")
           sqlBuilder.AddRawSQLText(Unique.CAIRS.Common.Schema.View.PrimaryNumberOnSet.Fields.Directory_Number.ToString)

           Dim dbCommand As System.Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)

           Dim dt As Data.DataTable = m_daoHelper.FillDataTable(dbCommand, ddName, False, False)
           m_DataSet.Tables.Add(dt)
           m_DataSet.Tables(ddName).Columns("DataVALUE").Caption = "Directory Number"
           ' The loop starts at index 1, so the "Directory Number" caption set just above on
           ' DataVALUE is also passed through FormatVariableNameForDisplay, along with the port
           ' name column.
           For cntr As Integer = 1 To m_DataSet.Tables(ddName).Columns.Count - 1
               m_DataSet.Tables(ddName).Columns(cntr).Caption = Utilities.StringManip.FormatVariableNameForDisplay(m_DataSet.Tables(ddName).Columns(cntr).Caption)
           Next

       End Sub

       ''' <summary>
       ''' Builds the table described by the field's dropdown manager. A custom manager loads its
       ''' own table through the fill callbacks; an enum manager builds from the enum. It returns
       ''' False when there is no manager, when a custom manager runs without a ModelState, or when
       ''' it returns no table, so the caller goes on to the special cases.
       ''' </summary>
       Private Function BuildDropDownFromFieldDefinition(ByVal schemaInfo As Unique.Utilities.IClsDataDefinition, ByVal dCol As DataColumn) As Boolean

           If schemaInfo Is Nothing Then Return False

           Dim fieldDefinition As DBField = schemaInfo.DataFields(dCol.ColumnName)

           If (fieldDefinition IsNot Nothing AndAlso fieldDefinition.DropdownManager IsNot Nothing) Then
               Dim ddMngr As DBField.DropdownManagerClass = fieldDefinition.DropdownManager

               Dim drpDownTbl As DataTable = Nothing

               If ddMngr.HasCustomDropdown Then
                   If TypeOf (ddMngr) Is Schema.DropdownManagerSchemaClass Then
                       Dim ddmSchema As Schema.DropdownManagerSchemaClass = CType(ddMngr, Schema.DropdownManagerSchemaClass)
                       ' A schema-based manager needs this instance's privileges before it loads,
                       ' so that its queries follow the same user limits.
                       ddmSchema.UserPrivileges = m_userPrivileges
                   End If

                   If m_modelState IsNot Nothing Then
                       If m_modelState.HashTable.Contains("DataTable") Then
                           ' The manager reads the main table from the ModelState's "DataTable"
                           ' entry, so it is set or replaced before each load.
                           m_modelState.HashTable.Item("DataTable") = m_dtMain
                       Else
                           m_modelState.HashTable.Add("DataTable", m_dtMain)
                       End If

                       Dim ddHelper As DropDownHelper = New DropDownHelper

                       ' Do no load the dropdown if it already exists
                       If ddHelper.DropdownExists(m_DataSet, dCol.ColumnName) Then Return True

                       drpDownTbl = LoadDropDownTable(ddMngr, m_modelState, dCol, AddressOf FillTable, AddressOf FillTableSchema, AddressOf FillDisplayData, AddressOf FillDisplaySchema)

                       If drpDownTbl IsNot Nothing Then
                           'Build drop as defined and set column to dropdown then return - 
                           Try
                               ' The caller must provide aliases for the fields that will eventually be used as the
                               If Not drpDownTbl.Columns.Contains("ValueKEY") Then drpDownTbl.Columns.Item(0).ColumnName = "ValueKEY"
                               If Not drpDownTbl.Columns.Contains("DataVALUE") Then drpDownTbl.Columns.Item(1).ColumnName = "DataVALUE"

                           Catch ex As Exception
                               Throw New Exception("Failed to apply ValueKey or DataValue to lookup table.", ex)
                           End Try

                           ddHelper.AddDropdownToDataset(m_DataSet, drpDownTbl, dCol.ColumnName)

                           Display.Properties.ColumnIsDropdown(dCol) = True
                           Display.Properties.ColumnDropdownIsPreloaded(dCol) = ddMngr.DropDownIsPreloaded
                           If fieldDefinition.Relationship IsNot Nothing AndAlso (fieldDefinition.Relationship.CustomTranslatedFieldName <> String.Empty OrElse fieldDefinition.Relationship.LookupFields.Length > 0) Then
                               If fieldDefinition.Relationship.CustomTranslatedFieldName <> String.Empty Then
                                   ' Underscores become spaces in the translated name, so
                                   ' "Billing_Account" is shown as "Billing Account".
                                   dCol.Caption = Replace(fieldDefinition.Relationship.CustomTranslatedFieldName, "_", " ") ' need to strip out underscores so that elements with an underscore are rendered well on the UI
                               End If
                           End If

                           Return True
                       End If
                   End If
               Else
                   ' An enum manager, whether or not it is exactly the generic
                   ' EnumDropdownManagerClass for its enum, builds from the enum with the
                   ' manager's exclusions and sort order, and is marked preloaded.
                   If ddMngr.EnumType IsNot Nothing AndAlso ddMngr.GetType Is GetType(DBField.EnumDropdownManagerClass(Of )).MakeGenericType(New Type() {ddMngr.EnumType}) Then
                       BuildEnumDropDown(dCol.ColumnName, ddMngr.EnumType, ddMngr.LstEnumExcludedValues, ddMngr.EnumDropDownSort)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       Display.Properties.ColumnDropdownIsPreloaded(dCol) = True

                       Return True
                   ElseIf ddMngr.EnumType IsNot Nothing Then
                       BuildEnumDropDown(dCol.ColumnName, ddMngr.EnumType, ddMngr.LstEnumExcludedValues, ddMngr.EnumDropDownSort)
                       Display.Properties.ColumnIsDropdown(dCol) = True
                       Display.Properties.ColumnDropdownIsPreloaded(dCol) = True

                       Return True
                   End If
               End If

           End If


           Return False

       End Function

       ''' <summary>
       ''' Packs the ModelState, the column and four callbacks into CustomDropdownArgs for the
       ''' manager. The callbacks are bound to this instance's FillTable, FillTableSchema,
       ''' FillDisplayData and FillDisplaySchema, so they use its helper and privileges.
       ''' </summary>
       Friend Function LoadDropDownTable(ByVal dropDownManager As DBField.DropdownManagerClass,
                                         ByVal p_modelState As ModelState, ByVal dCol As DataColumn,
                                         ByVal fillTablePointer As DBField.DropdownManagerClass.FillTable, ByVal fillTableSchemaPointer As DBField.DropdownManagerClass.FillTableSchema,
                                         ByVal fillDisplayPointer As DBField.DropdownManagerClass.FillDisplayData,
                                         ByVal fillDisplaySchemaPointer As DBField.DropdownManagerClass.FillDisplaySchema) As DataTable

           Dim drpDownArgs As New CustomDropdownArgs
           With drpDownArgs
               .ModelState = p_modelState
               .DataColumnForDropdown = dCol
               .FillTablePointer = AddressOf FillTable
               .FillTableSchemaPointer = AddressOf FillTableSchema
               .FillDisplayPointer = AddressOf FillDisplayData
               .FillDisplaySchemaPointer = AddressOf FillDisplaySchema
           End With

           Return LoadDropDownTable(dropDownManager, drpDownArgs)

       End Function


       Friend Function LoadDropDownTable(ByVal dropDownManager As DBField.DropdownManagerClass, ByVal drpDownArgs As CustomDropdownArgs) As DataTable

           ' The manager decides how to build the table, through the callbacks in the arguments,
           ' and may return Nothing.
           Return dropDownManager.CustomDropdown(drpDownArgs)

       End Function


       ''' <summary>
       ''' Joins the manager's SELECT/FROM text, then either its raw WHERE text or a WHERE built
       ''' from its search group, then its ORDER BY text. The pieces are joined with no extra
       ''' spacing, so each must carry its own spaces and keywords.
       ''' </summary>
       Friend Function FillTable(ByVal drpDownArgs As DBField.DropdownManagerClass.FillTableArgs) As DataTable
           Dim sqlBuilder As DAOHelper.DAOCommandBuilder

           sqlBuilder = New DAOHelper.DAOCommandBuilder(m_daoHelper)

           'call from sch relationship to pass enum off to display builder
           sqlBuilder.AddRawSQLText(drpDownArgs.SelectFromClause)

           If drpDownArgs.hasWhereClause Then
               sqlBuilder.AddRawSQLText(drpDownArgs.WhereClause)
           Else
               If drpDownArgs.SearchGroup IsNot Nothing Then
                   sqlBuilder.AddWhereClauseFromSearchGroup(drpDownArgs.SearchGroup, True)
               End If
           End If

           sqlBuilder.AddRawSQLText(drpDownArgs.OrderByClause)

           Return m_daoHelper.FillDataTable(sqlBuilder.BuildDbCommand(True), drpDownArgs.SourceTableName, True)
       End Function

       ''' <summary>
       ''' Returns only the structure of the manager's select, with captions taken from the field
       ''' customization table for the source table. Each caption is the custom name when it is not
       ''' blank, or the original field name otherwise, and underscores become spaces; for example,
       ''' "Site_Code" with no custom name is shown as "Site Code".
       ''' </summary>
       Friend Function FillTableSchema(ByVal drpDownArgs As DBField.DropdownManagerClass.FillSchemaArgs) As DataTable
           Dim sqlBuilder As DAOHelper.DAOCommandBuilder
           Dim schemaTable As DataTable
           Dim dispBuilder As DisplayBuilder
           Dim fieldCustomizationSchema As Schema.FieldCustomization
           Dim fieldCustomizationData As DataTable
           Dim keyOrdinal As Integer
           Dim valueOrdinal As Integer
           Dim schemaFieldKey As String
           Dim schemaCaptionValue As String

           sqlBuilder = New DAOHelper.DAOCommandBuilder(m_daoHelper)

           'call from sch relationship to pass enum off to display builder
           sqlBuilder.AddRawSQLText(drpDownArgs.SelectFromClause)

           schemaTable = m_daoHelper.FillSchema(sqlBuilder.BuildDbCommand(True), drpDownArgs.SourceTableName)
           dispBuilder = New DisplayBuilder(m_daoHelper, String.Empty)

           'If only KEY and Value are passed we should deal only with the final display values

           If drpDownArgs.SourceTableName <> String.Empty Then
               fieldCustomizationSchema = New Schema.FieldCustomization()
               fieldCustomizationData = dispBuilder.GetFieldCustomizationTable(drpDownArgs.SourceTableName)
               keyOrdinal = fieldCustomizationData.Columns(fieldCustomizationSchema.Fn(Schema.FieldCustomization.Fields.Original_Field_Name)).Ordinal
               valueOrdinal = fieldCustomizationData.Columns(fieldCustomizationSchema.Fn(Schema.FieldCustomization.Fields.Custom_Field_Name)).Ordinal

               For Each dr As DataRow In fieldCustomizationData.Rows
                   schemaFieldKey = dr(keyOrdinal).ToString
                   schemaCaptionValue = dr(valueOrdinal).ToString.Trim()
                   If schemaCaptionValue <> String.Empty AndAlso schemaTable.Columns.Contains(schemaFieldKey) Then
                       schemaTable.Columns(schemaFieldKey).Caption = schemaCaptionValue
                   ElseIf schemaTable.Columns.Contains(schemaFieldKey) Then
                       schemaTable.Columns(schemaFieldKey).Caption = schemaFieldKey
                   End If
               Next
           End If

           For Each columnItem As DataColumn In schemaTable.Columns
               columnItem.Caption = Replace(columnItem.Caption, "_", Space(1)) ' need to strip out underscores so that elements with an underscore are rendered well on the UI
           Next

           Return schemaTable
       End Function

       Friend Function FillDisplayData(ByVal drpDownArgs As DBField.DropdownManagerClass.FillDisplayDataArgs) As DataSet

           Dim builderHelper As DisplayBuilderHelper = New DisplayBuilderHelper
           ' Builds the display data with this instance's privileges, so a dropdown loaded through
           ' a display key shows only the rows the user is allowed to see.
           Return builderHelper.BuildDisplayDataByUserPrivileges(drpDownArgs.DisplayKey, m_userPrivileges,
                                                                        drpDownArgs.SearchGroup, drpDownArgs.OrderByClause, drpDownArgs.CustomDropdownSearchGroup, Nothing, drpDownArgs.NewModelState, Nothing, Nothing)

       End Function

       Friend Function FillDisplaySchema(ByVal drpDownArgs As DBField.DropdownManagerClass.FillDisplaySchemaArgs) As DataSet

           Dim builderHelper As DisplayBuilderHelper = New DisplayBuilderHelper
           ' Returns the display schema with this instance's privileges, using the display key and
           ' custom search group from the manager's arguments.
           Return builderHelper.BuildDisplaySchemaByUserPrivileges(drpDownArgs.NewModelState, drpDownArgs.DisplayKey, m_userPrivileges, drpDownArgs.CustomDropdownSearchGroup)

       End Function
   End Class
