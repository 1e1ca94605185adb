' Runs the main edit window for a "General Order" work project on top of the generic edit base,
' adding a ribbon and routing its tool clicks. GetSettings builds the ribbon groups for the base
' constructor, and ManageCustomActions dispatches each clicked tool key to a handler. Most
' sub-order and resource-manager handlers pass the work to the FrmProjectPackages details form
' built in CreateDetailsForm. The package wizard and that details form are held in WithEvents
' fields. Their FormClosed handlers dispose them and set them to Nothing, so later code must check
' them before reuse.
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Flow.Project
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.UltraToolbar
Imports CAIRS.UIHelper.CustomReport
Imports Unique.Framework.SystemSetting
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Utilities

Partial Public Class FrmProjectMain
    Inherits FrmGenericEditMain
    ''' <summary>
    ''' Key strings for ribbon tools and groups; GetSettings registers tools under these keys and
    ''' ManageCustomActions matches clicks against the same strings, so a key must stay identical in
    ''' both places.
    ''' </summary>
    Private Class CustomKeys
        Public Const ActionGroup As String = "SpecialActionGroup"
        Public Const ActionReopen As String = "ReopenOrder"
        Public Const SubOrderGroup As String = "SubOrderGroup"
        Public Const SubOrderCreate As String = "SubOrderCreate"
        Public Const SubOrderClose As String = "SubOrderClose"
        Public Const SubOrderHold As String = "SubOrderHold"
        Public Const SubOrderRelease As String = "SubOrderRelease"
        Public Const SubOrderCancel As String = "SubOrderCancel"
        Public Const SubOrderCreateSingleOrder As String = "SubOrderCreateSingleOrder"
        Public Const SubOrderCreateSingleTrouble As String = "SubOrderCreateSingleTrouble"
        Public Const TCOGroup As String = "TCOGroup"
        Public Const TCOApproveGeneral As String = "TCOApproveGeneral"
        Public Const TCORejectGeneral As String = "TCORejectGeneral"
        Public Const RMGroup As String = "RMGroup"
        Public Const RMApproveResources As String = "RMApproveResources"
        Public Const RMRejectResources As String = "RMRejectResources"
        Public Const RMCancelResources As String = "RMCancelResources"
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewContactInfo As String = "Contact Info"
        Public Const WorkOrderCustomReport As String = "WorkOrderCustomReport"
    End Class


#Region "Declarations"
    Public Event OrganizationChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
    Public Event SubscriberChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
    Public Event AccountNumberChanged(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
    Private m_prevOrgValue As Guid = Guid.Empty
    Public Enum FormDisplayOptions
        AllRequests
        RequestHistory
    End Enum

    ''' <summary>
    ''' Set from the constructor's Long argument; it chooses which ribbon groups start enabled and
    ''' is passed on to the packages details form.
    ''' </summary>
    Private m_DisplayOption As FormDisplayOptions
    ''' <summary>
    ''' Declared WithEvents so m_frmPackages_FormClosed runs when the details form closes, which
    ''' sets this field back to Nothing.
    ''' </summary>
    Private WithEvents m_frmPackages As FrmProjectPackages
    Private m_WorkOrderDropdownManager As WorkOrderAMCDropdownManager
    ''' <summary>
    ''' At most one visible wizard is kept here; AddPackages reuses a visible one, and it is cleared
    ''' when the wizard closes or fails to open.
    ''' </summary>
    Private WithEvents m_frmNewPackages As FrmCreateNewOrderByPackageWizard
    Private m_columnChangeHelper As UIHelper.General.ColumnChangeHelper
    ''' <summary>
    ''' SelectAndBuildWorkOrderCustomReport appends every builder it creates here, including ones
    ''' where the user picked no report; nothing in this file removes them.
    ''' </summary>
    Private _bldrLst As New List(Of Builder)
    Private m_frmContactInfo As FrmContactInfoDetail
#End Region

#Region "Initialization"
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        ' GetSettings is Shared because the arguments to MyBase.New cannot use instance members,
        ' so it receives the raw displayOption before m_DisplayOption is assigned below.
        MyBase.New(p_callBack, New Actions.PortalRequest, GetSettings(displaytype:=displayOption), deleteFunction)
        ' The Long maps to enum positions: 0 gives AllRequests and 1 gives RequestHistory; any
        ' other number is not RequestHistory and takes the Else branch below.
        m_DisplayOption = CType(displayOption, FormDisplayOptions)
        InitializeComponent()

        ' Runs after base construction and InitializeComponent, when m_Toolbar already exists;
        ' history view turns on Special Actions and turns off sub-orders, while other views turn
        ' Special Actions off.
        If m_DisplayOption = FormDisplayOptions.RequestHistory Then
            DisableRibbon()
        Else
            'by default disable sub order ribbon
            m_Toolbar.SettingsToolHelper.EnableRibbonActionsByGroup(CustomKeys.ActionGroup, False)
        End If

    End Sub

    ''' <summary>
    ''' Each BeginNewGroup/FinishNewGroup pair collects the tools added between the two calls into
    ''' one ribbon group. The groups come in this order: Special Actions, Show, Sub-Order Actions,
    ''' Resource Manager Actions and Reporting, with the file attachments group last.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displaytype As Long) As ToolHelper
        Dim settings As New ToolHelper("General Order", p_formDisplayOptions:=displaytype)
        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.ActionReopen, "Reopen General Order", My.Resources.Images.new_work_order_16, RibbonToolSize.Large)
        settings.FinishNewGroup(CustomKeys.ActionGroup, "Special Actions", False)

        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Order_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' Marks the General state tool as the details view; a click on it reaches
        ' ShowDetailsFromRibbon through ManageCustomActions.
        settings.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        settings.AddStateButtonTool(CustomKeys.ViewContactInfo, "Contact Info", My.Resources.Images.Subscriber_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' The base helper adds the history state tool before FinishNewGroup, so it lands in the
        ' Show group after Contact Info.
        FrmGenericEditMain.AddHistoryStateButtonTool(settings)
        settings.FinishNewGroup("Show", "Show", False)

        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.SubOrderCreate, "Create Orders", My.Resources.Images.Sub_Add_32, RibbonToolSize.Large)
        settings.AddButtonTool(CustomKeys.SubOrderCreateSingleOrder, "Create Single Order", My.Resources.Images.Order_32, RibbonToolSize.Large)
        settings.AddButtonTool(CustomKeys.SubOrderCreateSingleTrouble, "Create Single Trouble", My.Resources.Images.Trouble_24, RibbonToolSize.Large)
        settings.AddButtonTool(CustomKeys.SubOrderHold, "Put Orders on Hold", My.Resources.Images.Sub_Hold_32, RibbonToolSize.Large)
        settings.AddButtonTool(CustomKeys.SubOrderRelease, "Release Orders from Hold", My.Resources.Images.Sub_Hold_32, RibbonToolSize.Large)
        settings.AddButtonTool(CustomKeys.SubOrderCancel, "Cancel Orders", My.Resources.Images.Sub_Log_32, RibbonToolSize.Large)
        settings.FinishNewGroup(CustomKeys.SubOrderGroup, "Sub-Order Actions", False)

        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.RMApproveResources, "Approve Selected", My.Resources.Images.E_S_Configuration_32, RibbonToolSize.Large)
        settings.AddButtonTool(CustomKeys.RMRejectResources, "Reject Selected", My.Resources.Images.E_S_delete_32, RibbonToolSize.Large)
        settings.AddButtonTool(CustomKeys.RMCancelResources, "Cancel Selected", My.Resources.Images.Sub_Log_32, RibbonToolSize.Large)
        settings.FinishNewGroup(CustomKeys.RMGroup, "Resource Manager Actions", False)

        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.WorkOrderCustomReport, "Custom Report", My.Resources.Images.Report_Template_32, RibbonToolSize.Large)
        ' This group's key is a literal, not a CustomKeys constant, and no handler here looks it
        ' up.
        settings.FinishNewGroup("Custom Reporting", "Reporting", False)

        AddFileAttachmentsGroup(settings, New Actions.PortalRequest)

        Return settings
    End Function

    ''' <summary>
    ''' Builds the report for the Orders_And_Troubles system, scoped to the current record's GUID.
    ''' Generation starts asynchronously only if the user confirms a selection. Any exception is
    ''' shown in an error form and does not propagate out of the ribbon click.
    ''' </summary>
    Private Sub SelectAndBuildWorkOrderCustomReport()
        Try
            Dim bldr As New UIHelper.CustomReport.Builder(CustomReportTemplateMain.SystemID.Orders_And_Troubles, GuidFieldValue)
            If bldr.UserSelectReport(Me) Then
                bldr.GenerateReportAsync()
            End If
            _bldrLst.Add(item:=bldr)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Calls the base first, then fills defaults for new records and rebuilds the column-change
    ''' helper on each load.
    ''' </summary>
    Protected Overrides Sub AfterDetailsLoaded(sender As Object, e As FrmGenericEditDetails.AfterDetailsLoadedEventArgs)
        MyBase.AfterDetailsLoaded(sender, e)
        Dim projectSchema As New WorkProject
        With projectSchema
            ' Default Created by Value, Flow Status, Processing Status
            If m_frmDetails.IsNewRecord Then
                ' A new record gets the current user as creator; its status field receives the
                ' text "Automatic By Setting" through the indexer overload whose second argument
                ' is True.
                m_frmDetails(.Fn(WorkProject.Fields.CreatedByUserGUID)) = ApplicationData.Privileges.UserGUID
                m_frmDetails(.Fn(WorkProject.Fields.CurrentStatusGUID), True) = "Automatic By Setting"
            Else
                ' Use old method of assigning value to clear Outlook bar and group highlighting for current order status
                m_frmDetails(.Fn(WorkProject.Fields.CreatedByUserGUID)) = m_frmDetails(WorkProject.Fields.CreatedByUserGUID.ToString, True)
            End If

            ' Releases the helper from any earlier load before replacing it, so only one helper is
            ' created per load and bound to the current details control.
            ObjectHelper.DisposeExistingObject(m_columnChangeHelper)
            m_columnChangeHelper = New UIHelper.General.ColumnChangeHelper()
            m_columnChangeHelper.InitializeForAccount(Me.m_frmDetails.amcDetails, projectSchema, True)
        End With
    End Sub

    ''' <summary>
    ''' Despite its name, it also enables the Special Actions group holding Reopen, which is the
    ''' reverse of the default set in the constructor's other branch.
    ''' </summary>
    Private Sub DisableRibbon()
        m_Toolbar.SettingsToolHelper.EnableRibbonActionsByGroup(CustomKeys.SubOrderGroup, False)
        m_Toolbar.SettingsToolHelper.EnableRibbonActionsByGroup(CustomKeys.ActionGroup, True)
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Any key not matched here goes to the base implementation; this includes the history and
    ''' file-attachment tools added through base helpers.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
            Case CustomKeys.SubOrderCreate
                AddPackages(True)
            Case CustomKeys.SubOrderCreateSingleOrder
                CreateSingleOrderTrouble(False)
            Case CustomKeys.SubOrderCreateSingleTrouble
                CreateSingleOrderTrouble(True)
            Case CustomKeys.SubOrderClose
                m_frmPackages.CloseSelectedOrders()
            Case CustomKeys.SubOrderHold
                m_frmPackages.HoldSelectedOrders()
            Case CustomKeys.SubOrderRelease
                m_frmPackages.ReleaseSelectedOrders()
            Case CustomKeys.SubOrderCancel
                m_frmPackages.CancelSelectedOrders()
            Case CustomKeys.RMApproveResources
                ' The approve, reject and cancel buttons share one handler and differ only in the
                ' approval status they pass.
                DoApprovalOrRejectionOrCancel(New Actions.WorkOrderProjectResourceApproval, WorkProjectRMApproval.ApprovalStatus.Approved)
            Case CustomKeys.RMRejectResources
                DoApprovalOrRejectionOrCancel(New Actions.WorkOrderProjectResourceApproval, WorkProjectRMApproval.ApprovalStatus.Rejected)
            Case CustomKeys.RMCancelResources
                DoApprovalOrRejectionOrCancel(New Actions.WorkOrderProjectResourceApproval, WorkProjectRMApproval.ApprovalStatus.Cancelled)

            Case CustomKeys.ActionReopen
                DoReopenGeneralOrder()

            Case CustomKeys.ViewContactInfo
                ShowContactInfo()

            Case CustomKeys.WorkOrderCustomReport
                SelectAndBuildWorkOrderCustomReport()

            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' The contact form is created on first use and then reused, so the ReloadRequested handler is
    ''' attached only once; its data is reloaded before each showing.
    ''' </summary>
    Private Sub ShowContactInfo()
        Try
            If m_frmContactInfo Is Nothing Then
                m_frmContactInfo = New FrmContactInfoDetail
                AddHandler m_frmContactInfo.ReloadRequested, AddressOf ContactInfoReloadRequested
            End If
            LoadContactInfo()
            m_frmContactInfo.ShowDetail(Me)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub
    Private Sub LoadContactInfo()
        ' Reads the subscriber and organization GUIDs from the current field values and passes
        ' them to the loader in that order, subscriber first.
        Dim GUIDVal1 As Guid = GuidHelper.ObjectToGuid(AMC.CurrentFieldValue(WorkProject.Fields.SubscriberGUID.ToString, True, False, False))
        Dim GUIDVal2 As Guid = GuidHelper.ObjectToGuid(AMC.CurrentFieldValue(WorkProject.Fields.OrganizationGUID.ToString, True, False, False))
        m_frmContactInfo.LoadDataAsync(GUIDVal1, GUIDVal2)
    End Sub
    ''' <summary>
    ''' Answers a reload request from the contact form by re-reading the current GUIDs and flagging
    ''' the request as handled.
    ''' </summary>
    Private Sub ContactInfoReloadRequested(ByVal sender As Object, ByVal e As ReloadEventArgs)
        LoadContactInfo()
        e.IsReloaded = True
    End Sub
    ''' <summary>
    ''' The packages form is called only when RecordExistsVerification returns True.
    ''' </summary>
    Private Sub CreateSingleOrderTrouble(isTrouble As Boolean)
        If RecordExistsVerification() Then
            m_frmPackages.CreateSingleOrderTrouble(isTrouble)
        End If
    End Sub
    ''' <summary>
    ''' The packages form serves as the details form, and it is stored so that sub-order and
    ''' resource-manager actions can call it directly.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmPackages = New FrmProjectPackages(m_DisplayOption, m_deleteFunction)

        Return CreateDetailsForm_AfterFormCreated(m_frmPackages)
    End Function
    Private Sub AddPackages(ByVal generalOnly As Boolean)
        If RecordExistsVerification() Then

            ' If a wizard is already open and visible, it is repositioned and brought to the front
            ' instead of opening a second one.
            If Not m_frmNewPackages Is Nothing Then
                If Not m_frmNewPackages.IsDisposed AndAlso m_frmNewPackages.Visible Then
                    Main.PositionToMainForm(m_frmNewPackages, True)
                    m_frmNewPackages.BringToFront()
                    Exit Sub
                End If
            End If

            m_frmNewPackages = New FrmCreateNewOrderByPackageWizard
            ' When the wizard reports False, it is disposed and cleared so the next click creates
            ' a fresh instance.
            If m_frmNewPackages.ShowCreateNewOrder(m_frmDetails.amcDetails.ModelState) = False Then
                ' Either the form is not initialized correctly or the view was cancelled
                If Not m_frmNewPackages.IsDisposed Then m_frmNewPackages.Dispose()
                m_frmNewPackages = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the record GUID to the "PortalRequest.UPDATE.ReopenProject" model state, transfers
    ''' control, runs the callback setup, then closes this form; the transfer happens before the
    ''' close.
    ''' </summary>
    Private Sub DoReopenGeneralOrder()
        Dim modelState As ModelState
        modelState = New ModelState("PortalRequest.UPDATE.ReopenProject")
        modelState.HashTable("GUID") = m_frmDetails(WorkProject.Fields.GUID.ToString, True)
        WinController.TransferControl(modelState)
        InitCallBack()
        Me.Close()
    End Sub

    Private Sub DoApprovalOrRejectionOrCancel(ByVal whichAction As Unique.CoreBase.ActionBase.IActionBasic, ByVal newStatus As WorkProjectRMApproval.ApprovalStatus)

        ' The record GUID comes from the first column of the first row of the details display
        ' table, so that table must hold at least one row.
        m_frmPackages.DoApprovalOrRejectionOrCancel(whichAction, newStatus, GuidHelper.ObjectToGuid(m_frmDetails.amcDetails.DisplayTable.Rows(0).Item(0)))

    End Sub
#End Region

#Region "Additional Initialization"
    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        MyBase.ShowForm_SetOtherDefaultFieldValues()
        ' Created after the base has set its default values, bound to the details control and its
        ' display data.
        m_WorkOrderDropdownManager = New WorkOrderAMCDropdownManager(m_frmDetails.amcDetails, Me, m_frmDetails.amcDetails.DisplayData, True)
    End Sub

    ''' <summary>
    ''' Clears the wizard so AddPackages builds a new one next time. Packages are reloaded only
    ''' while the details form still exists.
    ''' </summary>
    Private Sub m_frmNewPackages_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_frmNewPackages.FormClosed
        If Not m_frmNewPackages.IsDisposed Then m_frmNewPackages.Dispose()
        m_frmNewPackages = Nothing
        If m_frmPackages Is Nothing Then Exit Sub
        ' Reload Packages if we add new packages and the FrmProjectPackages is not being closed.
        m_frmPackages.ReloadPackages()
    End Sub

    ''' <summary>
    ''' When the details form closes, the wizard is closed if visible, or disposed if hidden.
    ''' Closing it fires the wizard's FormClosed handler, which finds m_frmPackages already Nothing
    ''' and skips the reload.
    ''' </summary>
    Private Sub m_frmPackages_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_frmPackages.FormClosed
        If Not m_frmPackages.IsDisposed Then m_frmPackages.Dispose()
        m_frmPackages = Nothing

        If Not m_frmNewPackages Is Nothing Then
            If Not m_frmNewPackages.IsDisposed Then
                If m_frmNewPackages.Visible Then
                    m_frmNewPackages.Close()
                Else
                    m_frmNewPackages.Dispose()
                End If
            End If
            m_frmNewPackages = Nothing
        End If

    End Sub
#End Region

End Class
