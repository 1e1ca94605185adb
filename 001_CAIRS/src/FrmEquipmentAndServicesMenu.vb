' Shows one menu form that lists billable equipment or service records, with the mode taken from
' the display option of the event args or menu item. The shared GetSettings builds the captions,
' images and custom action groups before the base form exists. SetViews registers six views, and
' DoViewGrouping maps the chosen view to a list action key. It also records the view in
' m_currentView, which the tree band setup, new-record, edit and delete routing all read later.
' LoadTreeDataAsync adds an Is_Service_Type filter so that only the records of the current mode
' load.
Option Strict Off
Option Explicit On

Imports Unique
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema

Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.Generic
Imports Unique.Utilities.Menu

Imports System.Collections.Generic

Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic

Imports Unique.CAIRS.Common.Actions

Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.Search

Public Class FrmEquipmentAndServicesMenu
    Inherits CAIRSMenuTreeForm

    ''' <summary>
    ''' Compared against both the event args' DisplayOptionForForm and the menu item's
    ''' FormDisplayOption to decide between equipment and service mode.
    ''' </summary>
    Public Enum FormDisplayOption As Long
        ShowForEquipment = 0
        ShowForServices = 1
    End Enum

    ''' <summary>
    ''' Assigned only in CreateTreeControllerChildBands, so it stays Nothing until the base form has
    ''' built the tree.
    ''' </summary>
    Private WithEvents m_treeController As UniqueGridTreeController

    Private Const mc_EquipmentByType As String = "Equipment by Type"

    Private Const mc_EquipmentList As String = "Equipment List"
    Private Const mc_EquipmentItemSummary As String = "Equipment Item Summary"

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Each name's ToString is the view key passed to SetView and matched in DoViewGrouping, so
    ''' renaming a member changes both sides together. The captions shown read Equipment or Service,
    ''' not BillableCost.
    ''' </summary>
    Public Enum ViewKeys
        BillableCostList
        BillableCostByType
        BillableCostItemSummary
        EquipmentAndServicesBelowLowSafetyStock
        EquipmentAndServicesBelowMediumSafetyStock
        EquipmentAndServicesByTotalAvailable
    End Enum

    ''' <summary>
    ''' Drives which list action loads, whether a child band is added, and how new, edit and delete
    ''' requests are routed; starts as BillableCostList.
    ''' </summary>
    Private m_currentView As ViewKeys

    ''' <summary>
    ''' GetSettings is shared so it can build the settings before the base constructor runs. Only
    ''' service mode replaces the icon; equipment mode keeps the designer icon.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        'This call is required by the Windows Form Designer.
        MyBase.New(GetSettings(e), e)

        InitializeComponent()
        If (IsServiceType) Then
            Me.Icon = My.Resources.Images.Services
        End If
        m_currentView = ViewKeys.BillableCostList
    End Sub

    ''' <summary>
    ''' Builds the form with no settings or event args; m_e-dependent members such as IsServiceType
    ''' then fall back to service mode.
    ''' </summary>
    Private Sub New()
        'This call is required by the Windows Form Designer.
        MyBase.New(Nothing, Nothing)
        InitializeComponent()
        m_currentView = ViewKeys.BillableCostList
    End Sub

    ''' <summary>
    ''' Builds the menu settings from the event args alone, with the flat list as the default list
    ''' action. If the display option is neither enum value, Caption and BannerImage stay unset
    ''' while the images still take the service branch.
    ''' </summary>
    Private Shared Function GetSettings(ByVal e As NewCAIRSMenuFormEventArgs) As MenuListHelper
        Dim retval As New MenuListHelper(New Unique.CAIRS.Common.Actions.EquipmentServiceType)
        retval.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("EquipmentServiceFlatList.LIST")
        If e.DisplayOptionForForm = FormDisplayOption.ShowForEquipment Then
            retval.Caption = "Equipment"
            retval.BannerImage = My.Resources.Images.E_S_32
        ElseIf e.DisplayOptionForForm = FormDisplayOption.ShowForServices Then
            retval.Caption = "Service"
            retval.BannerImage = My.Resources.Images.Services_32
        End If

        Dim imageList As New ImageList
        imageList.TransparentColor = Color.Transparent

        ' Insertion order matters: "add" lands at index 0 and "delete" at index 1, which the
        ' ImageIndex assignments below and SetAction calls rely on.
        If e.DisplayOptionForForm = FormDisplayOption.ShowForEquipment Then
            imageList.Images.Add("add", My.Resources.Images.E_S_16)
            imageList.Images.Add("delete", My.Resources.Images.E_S_16)
            imageList.Images.Add("manageTypes", My.Resources.Images.E_S_Configuration_16)
        Else
            imageList.Images.Add("add", My.Resources.Images.Services_16)
            imageList.Images.Add("delete", My.Resources.Images.Services_16)
            imageList.Images.Add("manageTypes", My.Resources.Images.Services_Manage_16)
        End If
        ' Added after the three mode-specific images, so it always sits at index 3.
        imageList.Images.Add("manageTypeOfService", My.Resources.Images.Billable_Cost_16)
        retval.ImageList = imageList

        retval.ActionItems.Insert.ImageIndex = 0
        retval.ActionItems.Delete.ImageIndex = 1

        Dim m As New UniqueActionSet(New Unique.CAIRS.Common.Actions.EquipmentServiceType)
        ' For an equipment menu item this yields "Manage equipment types"; a Nothing menu item
        ' counts as service, giving "Manage service types".
        m.CustomCaption = ManageTypesCaption(e.MenuItem)
        m.ImageForBanner = My.Resources.Images.E_S_Configuration_32
        ' The five groups are added in a fixed order: types, type of service, report category,
        ' warehouses, technicians.
        retval.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(m))

        Dim mt As New UniqueActionSet(New Unique.CAIRS.Common.Actions.TypeOfService)
        mt.CustomCaption = "Manage Type Of Service"
        mt.ImageForBanner = My.Resources.Images.billing_32
        retval.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(mt))

        Dim m2 As New UniqueActionSet(New Unique.CAIRS.Common.Actions.EquipmentReportCategory)
        m2.CustomCaption = "Manage Report Category"
        m2.ImageForBanner = My.Resources.Images.E_S_Combined_32
        retval.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(m2))

        Dim m3 As New UniqueActionSet(New Unique.CAIRS.Common.Actions.Warehouse)
        m3.CustomCaption = "Manage Warehouses"
        m3.ImageForBanner = My.Resources.Images.E_S_Combined_32
        retval.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(m3))

        Dim m4 As New UniqueActionSet(New Unique.CAIRS.Common.Actions.Technician)
        m4.CustomCaption = "Manage Technicians"
        m4.ImageForBanner = My.Resources.Images.E_S_Combined_32
        retval.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(m4))

        Return retval
    End Function

    ''' <summary>
    ''' With testOnly it reports support without registering views. Otherwise the prefix is
    ''' "Equipment" or "Service", e.g. "Equipment by Type"; for any other option the prefix stays
    ''' empty and captions start with a space.
    ''' </summary>
    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        If testOnly Then
            Return True
        End If

        Dim r As String = ""

        If DisplayOptionForForm = FormDisplayOption.ShowForEquipment Then
            r = "Equipment"
        ElseIf DisplayOptionForForm = FormDisplayOption.ShowForServices Then
            r = "Service"
        End If

        SetView(ViewKeys.BillableCostList.ToString, r + " List")
        SetView(ViewKeys.BillableCostByType.ToString, r + " by Type")
        SetView(ViewKeys.BillableCostItemSummary.ToString, r + " Item Summary")

        SetView(ViewKeys.EquipmentAndServicesBelowLowSafetyStock.ToString, r + " Below Low Safety Stock")
        SetView(ViewKeys.EquipmentAndServicesBelowMediumSafetyStock.ToString, r + " Below Medium Safety Stock")
        SetView(ViewKeys.EquipmentAndServicesByTotalAvailable.ToString, r + " by Total Quantity Available")

        Return True
    End Function

    Public Overrides ReadOnly Property IncludeSimpleView() As Boolean
        Get
            Return False
        End Get
    End Property

    'Grouping done on a specified column
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)

        ' Any column name not listed, including the BillableCostList key, falls to Case Else and
        ' loads the flat list. m_currentView is set before InitForm so band setup during the
        ' reload sees the new view.
        Select Case columnName
            Case ViewKeys.BillableCostByType.ToString
                m_currentView = ViewKeys.BillableCostByType
                InitForm("EquipmentServiceType.LIST")
            Case ViewKeys.BillableCostItemSummary.ToString
                m_currentView = ViewKeys.BillableCostItemSummary
                InitForm("EquipmentServiceSummaryList.LIST")
            Case ViewKeys.EquipmentAndServicesBelowLowSafetyStock.ToString
                m_currentView = ViewKeys.EquipmentAndServicesBelowLowSafetyStock
                InitForm("EquipmentAndServiceBySafetyStock.LIST.BelowLowSafetyStockLevel")
            Case ViewKeys.EquipmentAndServicesBelowMediumSafetyStock.ToString
                m_currentView = ViewKeys.EquipmentAndServicesBelowMediumSafetyStock
                InitForm("EquipmentAndServiceBySafetyStock.LIST.BelowMediumSafetyStockLevel")
            Case ViewKeys.EquipmentAndServicesByTotalAvailable.ToString
                m_currentView = ViewKeys.EquipmentAndServicesByTotalAvailable
                InitForm("EquipmentAndServiceBySafetyStock.LIST.ByTotalAvailable")

            Case Else
                m_currentView = ViewKeys.BillableCostList
                InitForm("EquipmentServiceFlatList.LIST")

        End Select

    End Sub

    ''' <summary>
    ''' Assigned only while the by-type view builds its tree, so outside that view it may hold a
    ''' band from an earlier by-type load.
    ''' </summary>
    Private m_bandBillableCost As ZenleMexBand

    Protected Overrides Sub CreateTreeControllerChildBands(ByVal treeController As UniqueGridTreeController)
        ' Only the by-type view nests billable cost rows under each type row; other views stay a
        ' single band.
        If m_currentView = ViewKeys.BillableCostByType Then
            m_bandBillableCost = treeController.PrimaryBand.AddChildBand(New UniqueActionSet("EquipmentServiceMain.LIST"))
            ' Child rows are matched to their parent type by GUID plus the current mode's
            ' Is_Service_Type value.
            m_bandBillableCost.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
            m_bandBillableCost.ParentRowSearchColumns.Add(ReturnIsServiceTypeBillableCostModelKey)
        End If
        m_treeController = treeController
    End Sub

    Private ReadOnly Property TreeControllerForForm() As UniqueGridTreeController
        Get
            Return m_treeController
        End Get
    End Property

    ''' <summary>
    ''' Search items go in this order: the Is_Service_Type key, an optional search group for
    ''' safety-stock lists, then the base form's model-state keys, before the asynchronous load
    ''' starts.
    ''' </summary>
    Protected Overrides Sub LoadTreeDataAsync(ByVal treeController As UniqueGridTreeController)
        Dim customSearch As New List(Of UniqueModelStateItem)
        customSearch.Add(ReturnIsServiceTypeBillableCostModelKey)
        AddClientSearchIfNeeded(customSearch, treeController.PrimaryBand.Actions.ListActionKey)
        LoadTreeData_AddModelStateKeys(customSearch)
        treeController.LoadDataAsync(customSearch)
    End Sub

    ''' <summary>
    ''' Builds a fresh boolean item on each call, carrying True in service mode and False in
    ''' equipment mode.
    ''' </summary>
    Private Function ReturnIsServiceTypeBillableCostModelKey() As UniqueModelStateItem
        Return New UniqueModelStateItem(Unique.CAIRS.Common.Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString, IsServiceType, DbType.Boolean)
    End Function

    Private Sub AddClientSearchIfNeeded(ByVal customSearch As List(Of UniqueModelStateItem), _
                                        ByVal actionKey As String)
        ' The three safety-stock keys share an empty branch so execution continues below; every
        ' other key returns without adding anything.
        Select Case actionKey
            Case "EquipmentAndServiceBySafetyStock.LIST.BelowLowSafetyStockLevel", _
                "EquipmentAndServiceBySafetyStock.LIST.BelowMediumSafetyStockLevel", _
                "EquipmentAndServiceBySafetyStock.LIST.ByTotalAvailable"
            Case Else
                Return
        End Select
        ' An AND group holding a single equality item on the view's own Is_Service_Type field.
        Dim newGroup As New Group(SearchOperator.And)
        Dim fieldName As String = Unique.CAIRS.Common.Schema.View.BaseEquipmentAndServicesBelowSafetyStockLevel.Fields.Is_Service_Type.ToString

        newGroup.AddItemToSearch(New Item(fieldName, "=", IsServiceType, DbType.Boolean))

        ' Passed as a constant under the key "SearchController_SearchGroup" rather than as a plain
        ' field value.
        customSearch.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", newGroup))
    End Sub

    ''' <summary>
    ''' The helper's icon follows the event args' display option, while its caption follows the menu
    ''' item, e.g. "Service" in proper case.
    ''' </summary>
    Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper
        Dim i As Drawing.Bitmap
        If m_e.DisplayOptionForForm = FormDisplayOption.ShowForEquipment Then
            i = My.Resources.Images.E_S_16
        Else
            i = My.Resources.Images.Services_16
        End If
        Dim retVal As New CAIRSMenuActionHelper(i, _
                        StrConv(RecordTypeName, VbStrConv.ProperCase), _
                        New CAIRSMenuActionHelper.ShowCreateNewRecordForm(AddressOf CreateNewEquipment))
        Return retVal
    End Function

    ''' <summary>
    ''' costTypeGuid keeps Guid.Empty unless the by-type view is showing and a row is active, so
    ''' other views open the add form with no type preselected.
    ''' </summary>
    Private Sub CreateNewEquipment()
        Dim costTypeGuid As Guid

        If TreeControllerForForm IsNot Nothing AndAlso m_currentView = ViewKeys.BillableCostByType Then
            Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow = TreeControllerForForm.ActiveRow
            If r Is Nothing Then
                Dim recordType As String
                If IsServiceType Then
                    recordType = "Service"
                Else
                    recordType = "Equipment"
                End If
                ' e.g. in service mode: "No Service Type has been selected. If there is no Service
                ' Type create one."
                Dim msg As String = "No " & recordType & " Type has been selected. If there is no " & recordType & " Type create one."

                DisplayMessage.Show(msg, My.Resources.Messages.UserActionError, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            ' Climbs from a child billable cost row to its owning type row, so selecting either
            ' level yields the type's GUID.
            While Not r.Band.Key = TreeControllerForForm.PrimaryBand.Key
                r = r.ParentRow
            End While
            costTypeGuid = r.Cells(Unique.CAIRS.Common.Schema.EquipmentServiceType.Fields.GUID.ToString).Value
        End If

        Dim mainForm As FrmGenericEditMain = CreateNewEquipAndServiceMainForm(costTypeGuid)
        mainForm.ShowAddNewForm()
    End Sub

    ''' <summary>
    ''' With no active row the base deletion runs. Otherwise deletion is routed by band, and the
    ''' actions are reset afterwards.
    ''' </summary>
    Public Overrides Sub DeleteSelectedRecord()
        Dim currentRow As Infragistics.Win.UltraWinGrid.UltraGridRow = TreeControllerForForm.ActiveRow
        If currentRow Is Nothing Then
            MyBase.DeleteSelectedRecord()
        Else
            DeleteSelectedRecord_DeleteSelectedRow()
            SetDefaultActions()
        End If
    End Sub

    Protected Overrides Sub RowsSelectedEvent(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs)
        Dim rows As Infragistics.Win.UltraWinGrid.SelectedRowsCollection = grdPickList.UltraGrid.Selected.Rows

        ' A first selected row that is not a data row, such as a group-by row, is treated as no
        ' selection.
        If rows.Count > 0 AndAlso rows(0).IsDataRow Then 'this should mean that at least row was selected
            RowsSelectedEvent_HasSelectedRows(sender, e, Me.grdPickList.UltraGrid.Selected.Rows)
        Else
            RowsSelectedEvent_NoRowsSelected(sender, e)
        End If

        SetDefaultActions()
    End Sub

    ''' <summary>
    ''' Does nothing when advanced options are hidden; otherwise only the Delete action is disabled.
    ''' </summary>
    Protected Overrides Sub RowsSelectedEvent_NoRowsSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs)
        If HideAdvancedOptions Then Return

        If m_Settings.ActionItems.Delete IsNot Nothing Then
            SetActionEnabled(m_Settings.ActionItems.Delete.Key, False)
        End If
    End Sub

    ''' <summary>
    ''' Image indexes 0 and 1 match the "add" and "delete" images from GetSettings, and the refresh
    ''' repaints the action list.
    ''' </summary>
    Public Overrides Sub SetDefaultActions()
        Dim recordName As String = RecordTypeName
        SetAction("EquipmentServiceMain.INSERT.BEGIN", True, 0, "Add new " & recordName)
        SetAction("EquipmentServiceMain.DELETE", True, 1, "Delete " & recordName)
        SetAction("EquipmentServiceItem.LIST", True, 0, "Globally manage " & recordName)
        SetDefaultActions_AddCustomActionGroups()
        MyBase.Refresh()

    End Sub

    ''' <summary>
    ''' Groups the main equipment and service action class with five related classes under display
    ''' names for security settings.
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim retval As New ActionSecurityGroup(New Unique.CAIRS.Common.Actions.EquipmentServiceMain)
        retval.AddActionClass(New Unique.CAIRS.Common.Actions.EquipmentServiceType, "Billable Cost Type")
        retval.AddActionClass(New Unique.CAIRS.Common.Actions.EquipmentServiceItem, "Billable Items")
        retval.AddActionClass(New Unique.CAIRS.Common.Actions.EquipmentServiceFlatList, "Billable Cost Flat List")
        retval.AddActionClass(New Unique.CAIRS.Common.Actions.EquipmentServiceSummaryList, "Billable Cost Summary List")
        retval.AddActionClass(New Unique.CAIRS.Common.Actions.EquipmentServiceGlobalChange, "Billable Items Global Management")
        Return retval
    End Function

    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As UniqueActionSet)

        Dim actionKey As String = actionSet.ListActionKey
        ' Only the type list group opens the dedicated type manager with CallBack; the other
        ' custom groups fall through to the base handling.
        If actionKey = "EquipmentServiceType.LIST" Then
            Dim manageTypes As New FrmManageEquipmentAndServiceTypes(AddressOf CallBack, m_e.MenuItem)
            manageTypes.ShowForm()
        Else
            MyBase.DoAction_ProcessActionGroup(actionSet)
        End If
    End Sub

    Private Shared ReadOnly Property ManageTypesCaption(ByVal p_menuItem As Unique.Utilities.Menu.MenuItem) As String
        Get
            Return "Manage " & RecordTypeName(p_menuItem) & " types"
        End Get
    End Property

    Private ReadOnly Property RecordTypeName() As String
        Get
            Return RecordTypeName(m_e.MenuItem)
        End Get
    End Property
    ''' <summary>
    ''' Lower-case "service" unless the menu item explicitly selects equipment; used both in
    ''' messages and in captions.
    ''' </summary>
    Private Shared ReadOnly Property RecordTypeName(ByVal p_menuItem As Unique.Utilities.Menu.MenuItem) As String
        Get
            If IsServiceType(p_menuItem) Then
                Return "service"
            Else
                Return "equipment"
            End If
        End Get
    End Property
    ''' <summary>
    ''' e.g. "Equipment Type" or "Service Type".
    ''' </summary>
    Protected Overrides ReadOnly Property RecordTypeNameForMessages() As String
        Get
            Return StrConv(RecordTypeName, VbStrConv.ProperCase) & " Type"
        End Get
    End Property
    Private ReadOnly Property IsServiceType() As Boolean
        Get
            Return IsServiceType(m_e.MenuItem)
        End Get
    End Property

    ''' <summary>
    ''' A Nothing menu item or any option other than ShowForEquipment counts as service mode.
    ''' </summary>
    Private Shared ReadOnly Property IsServiceType(ByVal p_menuItem As Unique.Utilities.Menu.MenuItem) As Boolean
        Get
            If p_menuItem IsNot Nothing AndAlso p_menuItem.FormDisplayOption = FormDisplayOption.ShowForEquipment Then
                Return False
            End If
            Return True
        End Get
    End Property

    ''' <summary>
    ''' These three keys are handled here and return early; every other key goes to the base
    ''' handler.
    ''' </summary>
    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        Select Case actionKey
            Case "EquipmentServiceMain.INSERT.BEGIN"
                CreateNewEquipment()
                Return
            Case "EquipmentServiceMain.DELETE"
                DeleteSelectedRecord_DeleteSelectedRow()
                Return
            Case "EquipmentServiceItem.LIST"
                ' The boolean argument is True only when the form was opened for services.
                Dim mainForm As New FrmEquipmentAndGlobalServicesGlobalChangeMain(AddressOf CallBack, (DisplayOptionForForm = FormDisplayOption.ShowForServices))
                mainForm.ShowForm()
                Return
        End Select

        MyBase.DoAction_ManageCustomActionKey(actionKey)
    End Sub

    ''' <summary>
    ''' Without a child band the active row is itself a billable cost record. In the by-type view
    ''' only rows from the billable cost band use that path, while type rows use the base deletion.
    ''' </summary>
    Protected Overrides Sub DeleteSelectedRecord_DeleteSelectedRow()
        If m_treeController.ActiveRow Is Nothing Then Return
        Dim currentRow As Infragistics.Win.UltraWinGrid.UltraGridRow = m_treeController.ActiveRow
        If Not m_treeController.PrimaryBand.HasChildBand OrElse currentRow.Band.Key = m_bandBillableCost.Key Then
            DeleteSelectedRecord_DeleteSelectedRow_BillableCost()
        Else
            MyBase.DeleteSelectedRecord_DeleteSelectedRow()
        End If

    End Sub

    ''' <summary>
    ''' After a confirmed successful delete the actions are reset and the list reloads.
    ''' </summary>
    Private Sub DeleteSelectedRecord_DeleteSelectedRow_BillableCost()
        Dim r As Guid = SelectedGuidInRow(m_treeController.ActiveRow)
        If ExecuteDeleteBillableCost(r, Me) Then
            SetDefaultActions()
            InitForm()
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the user answers No. Otherwise it returns the result of transferring the
    ''' delete model state. FrmEquipmentAndServicesMain also receives it as a delegate, so
    ''' showWarning lets that caller skip the prompt.
    ''' </summary>
    Protected Overridable Function ExecuteDeleteBillableCost(ByVal recordGuid As Guid, _
                                                                ByVal ownerForm As Form, _
                                                                Optional ByVal showWarning As Boolean = True) As Boolean
        If showWarning Then
            ' The prompt uses the settings caption, e.g. "Are you sure you want to delete the
            ' selected equipment?" under the title "Delete Equipment".
            Dim response As DialogResult = DisplayMessage.Show(("Are you sure you want to delete the selected " & LCase(m_Settings.Caption) & "?"), _
                                                            "Delete " & m_Settings.Caption, _
                                                            MessageBoxButtons.YesNo, _
                                                            MessageBoxIcon.Question)
            If response = DialogResult.No Then
                Return False
            End If
        End If

        ' The delete action identifies the record only by the GUID entry.
        Dim ms As New ModelState("EquipmentServiceMain.DELETE")
        ms.HashTable.Add("GUID", recordGuid)
        Return WinController.TransferControl(ms, Me)
    End Function

    ''' <summary>
    ''' Passes Guid.Empty when no cost type should be preselected; the delete delegate lets the edit
    ''' form reuse this form's confirmation and delete path.
    ''' </summary>
    Private Function CreateNewEquipAndServiceMainForm(ByVal selectedCostType As Guid) As FrmGenericEditMain
        Return New FrmEquipmentAndServicesMain(AddressOf CallBack, AddressOf ExecuteDeleteBillableCost, _
                                               m_e, selectedCostType)
    End Function

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' When m_treeGlobalReport is set, its first table's name decides whether the row is a type
        ' record (base edit form) or a billable cost record.
        If m_treeGlobalReport IsNot Nothing Then
            If m_treeGlobalReport.PrimaryDataSet.Tables(0).TableName = "EquipmentServiceType" Then
                MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
            Else
                Dim mainForm As FrmGenericEditMain = CreateNewEquipAndServiceMainForm(Guid.Empty)
                mainForm.ShowForm(SelectedGuidInRow(row))
            End If
        Else
            ' OrElse means m_bandBillableCost is read only in the by-type view, where it was just
            ' assigned; there, type rows go to the base type editor.
            If m_currentView <> ViewKeys.BillableCostByType OrElse row.Band.Key = m_bandBillableCost.Key Then
                Dim mainForm As FrmGenericEditMain = CreateNewEquipAndServiceMainForm(Guid.Empty)
                mainForm.ShowForm(SelectedGuidInRow(row))
            Else
                MyBase.EditSelectedRecord_CreateAndShowEditForm(row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Used by the base editing path, so type rows open the type edit form with the base
    ''' ExecuteDeleteRecord.
    ''' </summary>
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmEquipmentAndServiceTypeMain(AddressOf CallBack, AddressOf ExecuteDeleteRecord, m_e)
    End Function

    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Metadata always follows the billable cost main schema, whichever view is active.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.EquipmentServiceMain
        End Get
    End Property
End Class
