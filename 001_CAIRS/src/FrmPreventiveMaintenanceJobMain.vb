' Provides the edit window for a preventive maintenance job: it builds the ribbon, routes tool
' clicks, and manages one component list form per component type next to the job details form. The
' details form made by CreateDetailsForm is kept in m_frmJobDetail, and schedule actions and
' component reloads are passed to it. Component forms are created on first use, cached in a
' dictionary, loaded asynchronously with the record's GUID, and shown as MDI children. Saving
' writes details first with component reloads held back, then saves every cached component form,
' then reloads components once. Clearing attached forms disposes the cache.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.WorkOrders
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CoreBase.ActionBase
Public Class FrmPreventiveMaintenanceJobMain : Inherits FrmGenericEditMain


    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New PreventiveMaintenanceJob, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub

#Region "Toolbar Creation And Actions"

    ''' <summary>
    ''' Keys shared by GetSettings, which registers the tools, and ManageCustomActions, which
    ''' dispatches on them, so a renamed key must match in both places. The two schedule keys also
    ''' serve as button captions.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const ViewSetDevices As String = "ViewSetDevices"
        Public Const ViewCircuits As String = "ViewCircuits"
        Public Const ViewLandRadios As String = "ViewLandRadios"
        Public Const ViewHardware As String = "ViewHardware"
        Public Const ViewStandardSetDevice As String = "ViewStandardSetDevice"
        Public Const ViewBulkImportProject As String = "ViewBulkImportProject"
        Public Const ViewCellPhones As String = "ViewCellPhones"
        Public Const ViewAccounts As String = "ViewAccounts"
        Public Const ViewSubscribers As String = "ViewSubscribers"
        Public Const ViewAuthCodes As String = "ViewAuthCodes"
        Public Const ViewGeneralTasks As String = "ViewGeneralTasks"
        Public Const ViewAS5300Phones As String = "ViewAS5300Phones"
        Public Const ViewCiscoPhones As String = "ViewCiscoPhones"
        Public Const ManageSchedule As String = "Manage Schedule"
        Public Const CreateSchedule As String = "Create Schedule"
    End Class

    ''' <summary>
    ''' Shared because the constructor calls it inside the MyBase.New argument list, where instance
    ''' members cannot be used yet.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim tool As New ControlUtilities.UltraToolbar.ToolHelper("Preventive Maintenance Job", displayOption)
        tool.BeginNewGroup()
        tool.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' Marks the General button as the helper's details toggle.
        tool.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        FrmGenericEditMain.AddHistoryStateButtonTool(tool)
        tool.FinishNewGroup("Show", "Show", False)

        tool.BeginNewGroup()
        ' These are plain buttons, not StaySelected state buttons, so each click runs the action
        ' once. Both actions go to m_frmJobDetail.
        tool.AddButtonTool(CustomKeys.ManageSchedule, CustomKeys.ManageSchedule, My.Resources.Images.Sync_Schedule_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        tool.AddButtonTool(CustomKeys.CreateSchedule, CustomKeys.CreateSchedule, My.Resources.Images.Add32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        tool.FinishNewGroup("Schedule", "Schedule", False)

        tool.BeginNewGroup()
        tool.AddStateButtonTool(CustomKeys.ViewAccounts, "Account", My.Resources.Images.Accounts_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewAuthCodes, "Authorization Code", My.Resources.Images.Auth_Code_Security_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewCellPhones, "Cell Phone", My.Resources.Images.CellPhone_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewLandRadios, "Land Radio", My.Resources.Images.LandRadio32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewCircuits, "Circuit", My.Resources.Images.Circuit_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewAS5300Phones, "AS5300 Phone", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewCiscoPhones, "Cisco Phone", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewSetDevices, "Set Device", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewSubscribers, "Subscriber", My.Resources.Images.Subscriber_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewGeneralTasks, "General Task", My.Resources.Images.Task_24, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewHardware, "Hardware", My.Resources.Images.CellPhone_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        tool.AddStateButtonTool(CustomKeys.ViewStandardSetDevice, "Standard Set Device", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' Each component button maps one to one to a woDataComponents.componentType in
        ' ManageCustomActions.
        tool.AddStateButtonTool(CustomKeys.ViewBulkImportProject, "Bulk Import Project", My.Resources.Images.Import_External_Data_32, RibbonToolSize.Large, Nothing, "StaySelected", False)

        tool.FinishNewGroup("Components", "Components", False)
        FrmGenericEditMain.AddFileAttachmentsGroup(tool, New PreventiveMaintenanceJob)
        Return tool
    End Function

    ''' <summary>
    ''' Routes ribbon clicks by tool key. Any key not matched here, including tools added by the
    ''' shared helpers in GetSettings, goes to the base handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetailsFromRibbon()
                ' Runs after the details view is shown, so the user is offered a save of pending
                ' component edits when returning to the details.
                CheckForChanges()
            Case CustomKeys.ViewAccounts
                ShowComponents(woDataComponents.componentType.account)
            Case CustomKeys.ViewAS5300Phones
                ShowComponents(woDataComponents.componentType.AS5300Set)
            Case CustomKeys.ViewAuthCodes
                ShowComponents(woDataComponents.componentType.Auth_Code)
            Case CustomKeys.ViewCellPhones
                ShowComponents(woDataComponents.componentType.Cell_Phone)
            Case CustomKeys.ViewCircuits
                ShowComponents(woDataComponents.componentType.circuit)
            Case CustomKeys.ViewCiscoPhones
                ShowComponents(woDataComponents.componentType.CiscoSet)
            Case CustomKeys.ViewGeneralTasks
                ShowComponents(woDataComponents.componentType.General)
            Case CustomKeys.ViewLandRadios
                ShowComponents(woDataComponents.componentType.Land_Radio)
            Case CustomKeys.ViewHardware
                ShowComponents(woDataComponents.componentType.Hardware)
            Case CustomKeys.ViewStandardSetDevice
                ShowComponents(woDataComponents.componentType.Standard_Set_Device)
            Case CustomKeys.ViewBulkImportProject
                ShowComponents(woDataComponents.componentType.Bulk_Import_Project)
            Case CustomKeys.ViewSetDevices
                ShowComponents(woDataComponents.componentType.Set_Device)
            Case CustomKeys.ViewSubscribers
                ShowComponents(woDataComponents.componentType.subscriber)
            Case CustomKeys.CreateSchedule
                CreateSchedule()
            Case CustomKeys.ManageSchedule
                ManageSchedule()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Prompts only when some cached component form has unsaved changes. Yes saves without closing
    ''' the window, and No leaves the edits pending in their forms.
    ''' </summary>
    Private Sub CheckForChanges()
        If ComponentHasChanges() Then
            Dim clickValue As MsgBoxResult = DisplayMessage.ShowMessage("There are pending component changes. Would you like to save changes and reload the components?", MsgBoxStyle.YesNo, Nothing)
            If clickValue = MsgBoxResult.Yes Then
                SaveAll(False)
            End If
        End If
    End Sub

    Private Sub TryToReloadComponents()
        m_frmJobDetail.ReloadComponents()
    End Sub
    ''' <summary>
    ''' Starts as Nothing, is created on the first ShowComponents call, and is set back to Nothing
    ''' by ListClearAttachedForms. It holds at most one form per component type.
    ''' </summary>
    Private m_frmComponentDictionary As Dictionary(Of woDataComponents.componentType, FrmGeneralSelectionList)
    ''' <summary>
    ''' Assigned only in CreateDetailsForm. CreateSchedule, ManageSchedule, TryToReloadComponents
    ''' and SaveAll all dereference it, so it must be set before they run.
    ''' </summary>
    Private m_frmJobDetail As FrmPreventiveMaintenanceJobDetail

    ''' <summary>
    ''' For example, the first Accounts click creates the account list, caches it and starts loading
    ''' it. A second click reuses the cached form without reloading it, so unsaved edits in it
    ''' survive.
    ''' </summary>
    Private Sub ShowComponents(ByVal component As woDataComponents.componentType)
        If m_frmComponentDictionary Is Nothing Then m_frmComponentDictionary = New Dictionary(Of woDataComponents.componentType, FrmGeneralSelectionList)

        Dim newForm As FrmGeneralSelectionList
        If Not m_frmComponentDictionary.ContainsKey(component) Then
            newForm = New FrmGeneralSelectionList(component)
            ' Makes the list an MDI child of this window so ShowSubForm can host it.
            newForm.MdiParent = Me
            m_frmComponentDictionary.Add(component, newForm)
            ' The load starts after the form is cached, and because it runs asynchronously the
            ' list can still be filling when it is shown.
            newForm.LoadListAsync(GuidFieldValue)
        Else
            newForm = m_frmComponentDictionary.Item(component)
        End If
        ShowSubForm(newForm)
    End Sub

    Private Sub CreateSchedule()
        m_frmJobDetail.CreateSchedule()
    End Sub
    Private Sub ManageSchedule()
        m_frmJobDetail.UpdateExistingSchedule()
    End Sub
#End Region

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmJobDetail = New FrmPreventiveMaintenanceJobDetail
        Return m_frmJobDetail
    End Function

    ''' <summary>
    ''' Returns True at the first cached form with changes. If no component form has been opened
    ''' yet, it returns False.
    ''' </summary>
    Private Function ComponentHasChanges() As Boolean
        If m_frmComponentDictionary IsNot Nothing Then
            For Each frm As KeyValuePair(Of woDataComponents.componentType, FrmGeneralSelectionList) In m_frmComponentDictionary
                If frm.Value.HasChanges Then Return True
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Combines the base check with the component forms, so callers of HasChanges also see
    ''' component edits.
    ''' </summary>
    Friend Overrides Function HasChanges() As Boolean
        If MyBase.HasChanges Then Return True
        If ComponentHasChanges() Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Saves the details only if they changed, then all component forms, then reloads the
    ''' components. Returns False on the first failure.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        If m_frmDetails.HasChanges Then
            ' Stops the details save from reloading components while component edits are still
            ' unsaved. The reload happens once at TryToReloadComponents instead. Finally clears
            ' the flag even when SaveDetails fails or throws.
            m_frmJobDetail.SkipReloadComponents = True
            Try
                If Not m_frmDetails.SaveDetails(True, True) Then Return False
            Finally
                m_frmJobDetail.SkipReloadComponents = False
            End Try
        End If
        ' Component forms are saved even when the details were unchanged, and the reload runs
        ' whether or not the component save succeeded.
        Dim wasCompSave As Boolean = SaveComponents()
        TryToReloadComponents()
        ' A failed component save returns before InitCallBack and Close, so the window stays open
        ' with the failure.
        If Not wasCompSave Then Return False
        InitCallBack()
        If closeAfterSave Then Me.Close()
        Return True
    End Function

    ''' <summary>
    ''' Stops at the first form that fails to save, which leaves any later forms in dictionary order
    ''' unsaved.
    ''' </summary>
    Private Function SaveComponents() As Boolean
        If m_frmComponentDictionary IsNot Nothing Then
            For Each frm As KeyValuePair(Of woDataComponents.componentType, FrmGeneralSelectionList) In m_frmComponentDictionary
                If Not SaveStandardDataForm(frm.Value) Then Return False
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Disposes every cached component form and drops the dictionary, so the next ShowComponents
    ''' builds and reloads fresh forms.
    ''' </summary>
    Protected Overrides Sub ListClearAttachedForms()
        If m_frmComponentDictionary IsNot Nothing Then
            For Each kvp As KeyValuePair(Of woDataComponents.componentType, FrmGeneralSelectionList) In m_frmComponentDictionary
                Unique.Utilities.ObjectHelper.DisposeExistingObject(kvp.Value)
            Next
            m_frmComponentDictionary = Nothing
        End If
    End Sub

End Class
