' Builds the Cisco phone edit window on top of the generic edit form. A shared helper defines the
' ribbon groups and buttons, and ManageCustomActions routes each clicked tool key to a handler
' here or back to the base class. The detail pane made in CreateDetailsForm is kept in
' m_frmCiscoPhoneDetail, and the CUCM, sync and live/cached reload buttons all call into it, so
' they depend on CreateDetailsForm having run first. The related-orders and active-calls child
' forms are cached and reused while their record GUID or extension stays the same, and rebuilt
' otherwise. The live and cached load buttons are hidden when the loaded record has no CUCMGUID,
' and shown again after a successful save.
Option Explicit On
Option Strict On

Imports Unique.Utilities

Public Class FrmCiscoPhoneMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Cached related-orders child form, paired with the GUID it was loaded for in
    ''' m_ListRelatedOrdersGuid; ShowRelatedTandO compares that GUID with the current record to
    ''' decide whether to reuse or rebuild it.
    ''' </summary>
    Private WithEvents m_ListRelatedOrders As frmListRelatedOrdersAndTroubles
    Private m_ListRelatedOrdersGuid As Object
    ''' <summary>
    ''' Cached active-calls child form, reused while its Extension matches the number selected in
    ''' the detail pane.
    ''' </summary>
    Private m_frmCalls As FrmActiveCallsSummaryTreeList

    ''' <summary>
    ''' Typed reference to the detail pane built in CreateDetailsForm; the CUCM, sync and reload
    ''' handlers call into it, so it must be set before those tools are clicked.
    ''' </summary>
    Private m_frmCiscoPhoneDetail As FrmCiscoPhoneDetail

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        ' GetSettings is Shared because arguments to MyBase.New are evaluated before the instance
        ' is usable, so the ribbon definition cannot come from an instance member.
        MyBase.new(p_callBack, New Unique.CAIRS.Common.Actions.CiscoPhone(), GetSettings(displayOption), deleteFunction)
        InitializeComponent()
        ' While TdmToVoipDetails is Nothing, CreateDetailsForm passes Nothing to the detail pane
        ' and leaves its HasChanges flag alone.
        TdmToVoipDetails = Nothing
    End Sub

    ''' <summary>
    ''' These keys both register the ribbon tools and match them in ManageCustomActions; several
    ''' buttons also use the key as their caption, so renaming a key changes visible text too.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const ViewDetailsInCUCM As String = "Open in CUCM"
        Public Const OpenCUCMHelp As String = "Open CUCM Help"
        Public Const FeedbackZoneMissingThings As String = "Something is Missing"
        Public Const FeedbackZoneSuggestions As String = "I have a suggestion"
        Public Const RelatedTandO As String = "RelatedTandO"
        Public Const OpenNewWorkOrder As String = "OpenNewWorkOrder"
        Public Const OpenNewTroubleOrder As String = "OpenNewTroubleOrder"
        Public Const ViewCalls As String = "ViewCalls"
        Public Const SwitchLoadLive As String = "Load Live Data"
        Public Const SwitchLoadCached As String = "Load Cached Data"
        Public Const SyncThisPhone As String = "Sync This Device"
    End Class

    Private Class CustomGroup
        Public Const Cisco As String = "Cisco"
        Public Const BetaFeedback As String = "Beta Feedback Zone"
    End Class

    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Cisco Phone", displayOption)
        With helper

            .BeginNewGroup()
            .AddButtonTool(CustomKeys.ViewDetailsInCUCM, CustomKeys.ViewDetailsInCUCM, My.Resources.Images.Set_Device_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .AddButtonTool(CustomKeys.OpenCUCMHelp, CustomKeys.OpenCUCMHelp, My.Resources.Images.Subscriber_Help_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .AddButtonTool(CustomKeys.SyncThisPhone, CustomKeys.SyncThisPhone, My.Resources.Images.Refresh_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .FinishNewGroup(CustomGroup.Cisco, CustomGroup.Cisco, False)

            .BeginNewGroup()
            .AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Set_Device_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

            ' The segmented popup raises RelatedTandO when its main part is clicked, while its two
            ' menu entries raise their own keys, so all three are handled separately in
            ' ManageCustomActions.
            Dim rlt As Infragistics.Win.UltraWinToolbars.PopupMenuTool = .AddPopupMenuTool(CustomKeys.RelatedTandO, "Orders and Troubles", My.Resources.Images.Order_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
            .AddToolToPopupMenu(rlt, CustomKeys.OpenNewWorkOrder, "Open New Work Order", Nothing, Nothing)
            .AddToolToPopupMenu(rlt, CustomKeys.OpenNewTroubleOrder, "Open New Trouble Ticket", Nothing, Nothing)

            .AddStateButtonTool(CustomKeys.ViewCalls, "Calls", My.Resources.Images.Active_Call_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

            .FinishNewGroup("Show", "Show", False)

            .BeginNewGroup()
            ' Load Live and Load Cached both call BeginReloadAPIExistingSet and differ only in the
            ' Boolean passed; their visibility is toggled in
            ' ShowFormAfterDetailsLoadedSuccessfully and SaveAll.
            .AddButtonTool(CustomKeys.SwitchLoadLive, CustomKeys.SwitchLoadLive, My.Resources.Images.Switch_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .AddButtonTool(CustomKeys.SwitchLoadCached, CustomKeys.SwitchLoadCached, My.Resources.Images.Record_History_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .FinishNewGroup("Set Data", "Set Data", False)

            ' The file attachments group is added last, so it appears after the Cisco, Show and
            ' Set Data groups.
            FrmGenericEditMain.AddFileAttachmentsGroup(helper, New Unique.CAIRS.Common.Actions.CiscoPhone())

            Return helper
        End With
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Casts the click arguments to ToolEventArgs to read the clicked tool's key; any key not
        ' matched below falls through to the base class handler.
        Dim toolKey As String = CType(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key
        Select Case toolKey
            Case CustomKeys.ViewDetailsInCUCM
                ViewDetailsInCUCM()
            Case CustomKeys.OpenCUCMHelp
                OpenCUCMHelp()
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
            Case CustomKeys.RelatedTandO
                ShowRelatedTandO()
            Case CustomKeys.OpenNewWorkOrder
                OpenNewWorkOrder(False)
            Case CustomKeys.OpenNewTroubleOrder
                OpenNewWorkOrder(True)
            Case CustomKeys.ViewCalls
                ShowActiveCalls()
            Case CustomKeys.SwitchLoadLive
                ' Load Live passes False and Load Cached passes True to the same detail-pane
                ' method.
                m_frmCiscoPhoneDetail.BeginReloadAPIExistingSet(False)
            Case CustomKeys.SwitchLoadCached
                m_frmCiscoPhoneDetail.BeginReloadAPIExistingSet(True)
            Case CustomKeys.SyncThisPhone
                m_frmCiscoPhoneDetail.SyncThisPhone()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub

    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        Dim blnResult As Boolean = False
        ' Runs the base save first; only when it reports success are both load buttons shown
        ' again, undoing the hiding done for records without a CUCMGUID.
        blnResult = MyBase.SaveAll(closeAfterSave)
        If blnResult Then
            'The load data buttons should now be visible.
            ToolBar.UltraToolbarsManager1.Tools(CustomKeys.SwitchLoadLive).SharedProps.Visible = True
            ToolBar.UltraToolbarsManager1.Tools(CustomKeys.SwitchLoadCached).SharedProps.Visible = True
        End If
        Return blnResult
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails

        ' CType of Nothing yields Nothing, so on a normal open the pane receives Nothing; any
        ' other value must be a TdmToCisco, or the cast throws.
        m_frmCiscoPhoneDetail = New FrmCiscoPhoneDetail(CType(TdmToVoipDetails, Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.TdmToCisco))
        'If a FormOption is allowing us to set information then we need to set the HasChanges property to true
        'so that the Switch can be saved
        If TdmToVoipDetails IsNot Nothing Then
            ' The nested check keeps UpdateAssignmentRecord from being read when TdmToVoipDetails
            ' is Nothing.
            If TdmToVoipDetails.UpdateAssignmentRecord Then
                Me.m_frmCiscoPhoneDetail.cntConnectivity.amcDetails.HasChanges = True
            End If
        End If
        ' The same pane is returned to the base class and kept in m_frmCiscoPhoneDetail for the
        ' handlers in this class.
        Return m_frmCiscoPhoneDetail

    End Function

    Private Sub ViewDetailsInCUCM()
        m_frmCiscoPhoneDetail.ViewDetailsInCUCM()
    End Sub

    Private Sub OpenCUCMHelp()
        m_frmCiscoPhoneDetail.OpenCUCMHelp()
    End Sub

    Private Sub OpenFeedbackMissingThings()
        Process.Start("http://vendor.example/support/")
    End Sub

    Private Sub OpenFeedbackSuggestions()
        Process.Start("http://vendor.example/support/")
    End Sub

    ''' <summary>
    ''' The list keeps the GUID it was built with. Later clicks on the same record reuse it without
    ''' reloading; another record disposes it and builds a new one.
    ''' </summary>
    Private Sub ShowRelatedTandO()
        ' Object.Equals compares the stored and current GUID objects without throwing when either
        ' is Nothing.
        If m_ListRelatedOrders IsNot Nothing AndAlso Not Object.Equals(m_ListRelatedOrdersGuid, Me.m_frmDetails.GuidFieldValue) Then
            m_ListRelatedOrders.Dispose()
            m_ListRelatedOrders = Nothing
        End If
        If m_ListRelatedOrders Is Nothing Then
            ' The GUID is stored before loading; if the load fails, the form is cleared and the
            ' stored value is ignored until the next build overwrites it.
            m_ListRelatedOrdersGuid = Me.m_frmDetails.GuidFieldValue
            m_ListRelatedOrders = New frmListRelatedOrdersAndTroubles(Me.m_frmDetails.GuidFieldValue)
            m_ListRelatedOrders.MdiParent = Me
            ' A failed LoadData disposes the new form and shows nothing, so the next click retries
            ' from scratch.
            If (Not m_ListRelatedOrders.LoadData(Me.m_frmDetails.GuidFieldValue)) Then
                m_ListRelatedOrders.Dispose()
                m_ListRelatedOrders = Nothing
                Return
            End If
        End If
        Me.ShowSubForm(m_ListRelatedOrders)
    End Sub

    Private Sub OpenNewWorkOrder(ByVal isTrouble As Boolean)

        ' Hands a model state keyed to the current record GUID to the controller, then reads the
        ' prefill data back from the same hashtable under "DataSet".
        Dim aState As New ModelState("CiscoPhone.LIST.SelectOpenNewWorkOrder")
        aState.HashTable("GUID") = m_detailRecordGUID

        WinController.TransferControl(aState)
        Dim ds As DataSet = CType(aState.HashTable("DataSet"), DataSet)

        ' Only the first table is used; if it has no rows, the blank-form prompt below runs
        ' instead.
        Dim dt As DataTable = ds.Tables(0)

        Dim objBuildWorkOrder As CAIRS.FrmParent_WorkOrderMain.BuildWoFromOutside
        Dim WOForm As CAIRS.FrmParent_WorkOrderMain


        ' With no rows, the user can cancel, or continue with Nothing as the build source for the
        ' new form.
        If dt.Rows.Count < 1 Then
            Dim tname As String
            If isTrouble Then
                tname = "Trouble Ticket"
            Else
                tname = "Work Order"
            End If

            If MessageBox.Show( _
                    "Data from this record is unable to be tranferred to a " + tname + _
                        ". Would you still like to open a " + _
                        "blank " + tname + "?", tname, MessageBoxButtons.YesNo) <> Windows.Forms.DialogResult.Yes Then
                Return
            End If

            objBuildWorkOrder = Nothing
        Else

            ' With rows, the builder takes the table tagged as a Cisco set component, plus the
            ' source record GUID.
            objBuildWorkOrder = New CAIRS.FrmParent_WorkOrderMain.BuildWoFromOutside(dt, Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.CiscoSet)
            objBuildWorkOrder.recGuid = m_detailRecordGUID


        End If

        ' isTrouble selects a Trouble Ticket (True) or a Work Order (False), so both popup entries
        ' share this path.
        WOForm = New CAIRS.FrmParent_WorkOrderMain(Nothing, isTrouble, objBuildWorkOrder)
        WOForm.ShowForm(Nothing)

    End Sub

    Private Sub ShowActiveCalls()
        ' An empty extension stops here with a message, before any calls form is touched.
        Dim strExt As String = m_frmCiscoPhoneDetail.GetActiveNumber()
        If String.IsNullOrEmpty(strExt) Then
            DisplayMessage.Show("There is no number selected.  Please select a number before viewing calls.")
            Return
        End If
        Dim blnReload As Boolean = False
        ' Example: a calls list built for extension 1001; selecting 1002 and clicking Calls
        ' disposes it and builds a new one, while clicking again on 1001 reuses it without
        ' reloading.
        If m_frmCalls IsNot Nothing Then
            If m_frmCalls.Extension <> strExt Then
                blnReload = True
            End If
            If blnReload Then
                m_frmCalls.Dispose()
                m_frmCalls = Nothing
            End If
        End If
        If m_frmCalls Is Nothing Then
            m_frmCalls = New FrmActiveCallsSummaryTreeList
            m_frmCalls.Extension = strExt
            m_frmCalls.FormDisplayOption = Me.FormDisplayOption
            m_frmCalls.MdiParent = Me
            ' A failed LoadList disposes the new form and hands off to ShowDetailsAltFormFailed,
            ' so no half-loaded list stays cached.
            If Not m_frmCalls.LoadList Then
                m_frmCalls.Dispose()
                m_frmCalls = Nothing
                Me.ShowDetailsAltFormFailed()
                Return

            End If
        End If
        ShowSubForm(m_frmCalls)
    End Sub

    Protected Overrides Sub ShowFormAfterDetailsLoadedSuccessfully()
        ' Base handling runs first so the detail fields can be read. The buttons hidden below are
        ' only shown again by SaveAll after a successful save.
        MyBase.ShowFormAfterDetailsLoadedSuccessfully()
        'If the CUCMGUID is null the CUCMSubscriber has not yet been synced.
        If IsDBNull(Me.m_frmDetails("CUCMGUID")) Then
            'Disable the Load Live Button
            ToolBar.UltraToolbarsManager1.Tools(CustomKeys.SwitchLoadLive).SharedProps.Visible = False
            'Disable the Load Cached Button
            ToolBar.UltraToolbarsManager1.Tools(CustomKeys.SwitchLoadCached).SharedProps.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' After close, m_frmCiscoPhoneDetail is Nothing, so the tool handlers that call into it would
    ''' fail if invoked again.
    ''' </summary>
    Private Sub FrmCiscoPhoneMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Explicitly remove references to subforms
        m_frmCiscoPhoneDetail = Nothing
        m_frmDetails = Nothing
    End Sub

End Class
