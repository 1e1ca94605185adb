' Toll ticket editing screen that builds a ribbon of ticket, ticket-type and call buttons, sends
' their clicks to the hosted FrmTollTicketDockedDetail, and keeps button states and field locking
' in step with the loaded ticket. The detail form is created in CreateDetailsForm and held in
' m_frmTollTicketDetail, which every handler then uses. Its events drive the ribbon: a loaded
' ticket or a set ticket type re-evaluates type and status, and a validated control number opens
' the ticket-type group.
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinEditors
Imports Unique.CAIRS.Common
Imports CairsTollTickets = Unique.CAIRS.Common.Schema.TollTicketMain

Partial Public Class FrmTollTicketDockedMain

    ''' <summary>
    ''' Set to True only when the detail form reports success; no member here sets it back to False.
    ''' </summary>
    Dim m_IsVIPControlNumber As Boolean


    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Int64, ByVal deleteFunction As CAIRS.FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.TollTicketMain, GetSettings(displayOption), deleteFunction)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Shared because it is called inside the MyBase.New argument list, where no instance member
    ''' may be used yet. It builds three ribbon groups and hides the base form's default
    ''' save-and-new, refresh and delete actions.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Int64) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper

        Dim thToolHelper As CAIRS.ControlUtilities.UltraToolbar.ToolHelper = New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Toll Tickets", displayOption)

        With thToolHelper

            'Start creating Custom Actions (These will automatically be hooked up in the ManageCustomActions event! - 
            .BeginNewGroup()

            ' The first argument is the tool key that ManageCustomActions and the enable helpers
            ' match against CustomKeys, so the two must stay equal.
            .AddButtonTool("Create VIP Control Number", _
                           "Create VIP Control Number", _
                           My.Resources.Images.Toll_Tickets_Control___24, _
                           RibbonToolSize.Large, False, Nothing, False, True, -1)

            .AddButtonTool("Re-Activate", _
                           "Reopen Ticket", _
                           My.Resources.Images.Toll_Tickets_Reopen_24, _
                           RibbonToolSize.Large, False, Nothing, False, True, -1)

            .AddButtonTool("VoidTollTicket", _
                           "Void Toll Ticket", _
                           My.Resources.Images.Toll_Ticket_Void_24, _
                           RibbonToolSize.Large, False, Nothing, False, True, -1)

            ' This group key is what the enable helpers later look up, so it must equal
            ' CustomKeys.TollTicketActionGroup.
            .FinishNewGroup("TollTicketActionGroup", "Toll Ticket Actions", False)

            .BeginNewGroup()
            .AddButtonTool("CreateSingleTollTicket", _
                           "Single Ticket", _
                           My.Resources.Images.CellPhone_24, _
                           RibbonToolSize.Large, False, Nothing, False, True, -1)

            .AddButtonTool("CreateConferenceTicket", _
                           "Conference Ticket", _
                           My.Resources.Images.CellPhone_Add_24, _
                           RibbonToolSize.Large, False, Nothing, False, True, -1)

            .FinishNewGroup("TicketTypeGroup", "Ticket Type", False)

            .BeginNewGroup()
            .AddButtonTool("Call Connected", _
                           "Call Connected", _
                           My.Resources.Images.Phone_Check, _
                           RibbonToolSize.Large, False, Nothing, False, True, -1)
            .AddButtonTool("Call Completed", _
                           "Call Completed", _
                           My.Resources.Images.Phone_Check, _
                           RibbonToolSize.Large, False, Nothing, False, True, -1)

            .FinishNewGroup("CallActionsGroup", "Call Actions", False)

            .HideDefaultSaveAndNewAction = True
            .HideRefreshAction = True
            .HideDefaultDeleteAction = True
        End With

        Return thToolHelper

    End Function

    ''' <summary>
    ''' Dispatches ribbon clicks by tool key; any key not listed, such as the base form's own
    ''' actions, falls through to the base implementation.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case CustomKeys.CreateVIPControlNumber
                GetVIPControlNumber()
            Case CustomKeys.CreateSingleTollTicket
                CreateSingleTollTicket()
            Case CustomKeys.CreateConferenceTollTicket
                CreateConferenceTollTicket()
            Case CustomKeys.CallConnected
                CallConnected()
            Case CustomKeys.CallCompleted
                CallCompleted()
            Case CustomKeys.ReopenTicket
                ReopenTicket()
            Case CustomKeys.VoidTollTicket
                VoidTollTicket()
            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select

    End Sub

    ''' <summary>
    ''' Key strings shared by GetSettings, the click dispatch and the enable helpers; changing a
    ''' value without the matching AddButtonTool or FinishNewGroup argument stops that button from
    ''' being routed or enabled.
    ''' </summary>
    Friend Class CustomKeys

        Public Const ViewCalls As String = "ViewCalls"
        Public Const ReopenTicket As String = "Re-Activate"
        Public Const VoidTollTicket As String = "VoidTollTicket"
        Public Const TollTicketActionGroup As String = "TollTicketActionGroup"

        Public Const CreateSingleTollTicket As String = "CreateSingleTollTicket"
        Public Const CreateConferenceTollTicket As String = "CreateConferenceTicket"
        Public Const CreateTickets As String = "CreateNewTicket"
        Public Const TicketTypeGroup As String = "TicketTypeGroup"

        Public Const CreateVIPControlNumber As String = "Create VIP Control Number"
        Public Const CallConnected As String = "Call Connected"
        Public Const CallCompleted As String = "Call Completed"
        Public Const CallActionsGroup As String = "CallActionsGroup"

    End Class

#Region "Toolbar Button Clicks"

    Public Sub CreateSingleTollTicket()
        m_frmTollTicketDetail.SetAsSingleType()
    End Sub

    Public Sub CreateConferenceTollTicket()
        m_frmTollTicketDetail.SetAsConferenceType()
    End Sub

    ''' <summary>
    ''' A False result leaves the flag as it was.
    ''' </summary>
    Private Sub GetVIPControlNumber()

        If m_frmTollTicketDetail.GetVIPControlNumber() Then
            m_IsVIPControlNumber = True
        End If

    End Sub

    Private Sub CallConnected()
        m_frmTollTicketDetail.CallConnected()
    End Sub

    Private Sub CallCompleted()
        m_frmTollTicketDetail.CallCompleted()
    End Sub

    ''' <summary>
    ''' Passes Active directly instead of reading the status back, so comments and the type's detail
    ''' section unlock as soon as ReopenTicket returns.
    ''' </summary>
    Private Sub ReopenTicket()
        m_frmTollTicketDetail.ReopenTicket()
        RemoveProtectionOnDetailForm(DTO.Table.TollTicketMain.Status.Active)
    End Sub

    Private Sub VoidTollTicket()
        m_frmTollTicketDetail.VoidTollTicket()
    End Sub

#End Region

#Region "Details form"

    Private WithEvents m_frmTollTicketDetail As FrmTollTicketDockedDetail

    ''' <summary>
    ''' Keeping the instance in the WithEvents field is what connects the Handles clauses below to
    ''' it.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As CAIRS.FrmGenericEditDetails
        m_frmTollTicketDetail = New FrmTollTicketDockedDetail
        Return m_frmTollTicketDetail
    End Function

    ''' <summary>
    ''' Runs the base handling first, then sets the ribbon and field locking from the loaded ticket.
    ''' </summary>
    Protected Overrides Sub AfterDetailsLoaded(ByVal sender As Object, ByVal e As FrmGenericEditDetails.AfterDetailsLoadedEventArgs)
        MyBase.AfterDetailsLoaded(sender, e)
        EnableDisableRibbonActionsByTollTicketTypeAndStatus()
    End Sub


#End Region

#Region "Ticket Handlers"
    Private Sub m_frmTollTicketDetail_ControlNumberValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_frmTollTicketDetail.ControlNumberValidated
        EnableDisableRibbonActionsOnControlNumberValidated()
    End Sub

    ''' <summary>
    ''' The CloseAfterSave flag from the detail form is passed unchanged to SaveAll.
    ''' </summary>
    Private Sub m_frmTollTicketDetail_NeedToSave(ByVal sender As Object, ByVal e As FrmTollTicketDockedDetail.NeedToSaveEventArgs) Handles m_frmTollTicketDetail.NeedToSave
        SaveAll(e.CloseAfterSave)

    End Sub

    Private Sub m_frmTollTicketDetail_TollTicketTypeSet(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_frmTollTicketDetail.TollTicketTypeSet
        EnableDisableRibbonActionsByTollTicketTypeAndStatus()
    End Sub


    ''' <summary>
    ''' isSingleTicket is True only for Type.Initial. Example: an active ConferenceCall ticket gives
    ''' single False, active True, void False, so VIP and re-activate are disabled while void and
    ''' the call actions are enabled; a void ticket of any type disables all four.
    ''' </summary>
    Private Sub EnableDisableRibbonActionsByTollTicketTypeAndStatus()

        Dim isSingleTicket As Boolean = (m_frmTollTicketDetail.TollTicketMain.TicketType = Unique.DTO.Table.TollTicketMain.Type.Initial)

        Dim tcStatus As DTO.Table.TollTicketMain.Status = m_frmTollTicketDetail.TollTicketMain.TicketStatus
        Dim isActiveTicket As Boolean = (tcStatus = DTO.Table.TollTicketMain.Status.Active)
        Dim isVoidTicket As Boolean = (tcStatus = DTO.Table.TollTicketMain.Status.Void)

        EnableCreateVIPControlNumberButton(isSingleTicket AndAlso Not isVoidTicket)
        EnableReopenTicketButton(Not isActiveTicket AndAlso Not isVoidTicket)
        EnableVoidTicketButton(isActiveTicket AndAlso Not isSingleTicket)
        EnableCallActionsButtons(Not isSingleTicket AndAlso Not isVoidTicket)

        ' Ticket-type buttons are always disabled here and reopen only after a control number
        ' validates. Header and general details become activate-only for every status, and
        ' RemoveProtectionOnDetailForm does not undo that.
        EnableTicketTypeButtons(False)
        m_frmTollTicketDetail.amcDetails.MakeReadOnly(Activation.ActivateOnly)
        m_frmTollTicketDetail.amcTollTicketHeader.MakeReadOnly(Activation.ActivateOnly)

        If isActiveTicket Then
            RemoveProtectionOnDetailForm(tcStatus)
        Else
            SetProtectionOnDetailForm(tcStatus)
        End If

    End Sub
    ''' <summary>
    ''' VIP creation is switched off and the ticket-type group and void button are opened; the call
    ''' actions group keeps whatever state it had.
    ''' </summary>
    Private Sub EnableDisableRibbonActionsOnControlNumberValidated()
        EnableCreateVIPControlNumberButton(False)

        EnableTicketTypeButtons(True)
        EnableVoidTicketButton(True)
    End Sub

    Dim ActivateProtection As Activation = Activation.Disabled
    ''' <summary>
    ''' AllowEdit is passed to MakeReadOnly to unlock the single or conference detail section.
    ''' </summary>
    Dim RemoveProtection As Activation = Activation.AllowEdit

    ''' <summary>
    ''' Does nothing for Active tickets. Otherwise comments become read-only and only SingleCall or
    ''' ConferenceCall tickets get their section locked, a conference ticket also losing both
    ''' participant grids; any other type keeps just the comment lock.
    ''' </summary>
    Private Sub SetProtectionOnDetailForm(ByVal ticketStatus As DTO.Table.TollTicketMain.Status)
        If ticketStatus <> DTO.Table.TollTicketMain.Status.Active Then
            m_frmTollTicketDetail.txtComments.ReadOnly = True
            If m_frmTollTicketDetail.TollTicketMain.TicketType = Unique.DTO.Table.TollTicketMain.Type.SingleCall Then
                m_frmTollTicketDetail.amcSingleDetail.MakeReadOnly(Activation.ActivateOnly)
            ElseIf m_frmTollTicketDetail.TollTicketMain.TicketType = Unique.DTO.Table.TollTicketMain.Type.ConferenceCall Then
                m_frmTollTicketDetail.amcConferenceDetail.MakeReadOnly(Activation.ActivateOnly)
                m_frmTollTicketDetail.grdAssignedParticipants.Enabled = False
                m_frmTollTicketDetail.grdAvailableParticipants.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only for Active tickets, re-enabling the same controls SetProtectionOnDetailForm locks.
    ''' </summary>
    Private Sub RemoveProtectionOnDetailForm(ByVal ticketStatus As DTO.Table.TollTicketMain.Status)
        If ticketStatus = DTO.Table.TollTicketMain.Status.Active Then
            m_frmTollTicketDetail.txtComments.ReadOnly = False
            If m_frmTollTicketDetail.TollTicketMain.TicketType = Unique.DTO.Table.TollTicketMain.Type.SingleCall Then
                m_frmTollTicketDetail.amcSingleDetail.MakeReadOnly(RemoveProtection)
            ElseIf m_frmTollTicketDetail.TollTicketMain.TicketType = Unique.DTO.Table.TollTicketMain.Type.ConferenceCall Then
                m_frmTollTicketDetail.amcConferenceDetail.MakeReadOnly(RemoveProtection)
                m_frmTollTicketDetail.grdAssignedParticipants.Enabled = True
                m_frmTollTicketDetail.grdAvailableParticipants.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The tool is found by group key plus tool key, so both must match what GetSettings
    ''' registered.
    ''' </summary>
    Private Sub EnableCreateVIPControlNumberButton(ByVal shouldEnable As Boolean)
        EnableToolItemInGroup(m_Toolbar.UltraToolbarsManager1, CustomKeys.TollTicketActionGroup, _
            CustomKeys.CreateVIPControlNumber, shouldEnable)
    End Sub

    Private Sub EnableReopenTicketButton(ByVal shouldEnable As Boolean)
        EnableToolItemInGroup(m_Toolbar.UltraToolbarsManager1, CustomKeys.TollTicketActionGroup, _
            CustomKeys.ReopenTicket, shouldEnable)
    End Sub

    Private Sub EnableVoidTicketButton(ByVal shouldEnable As Boolean)
        EnableToolItemInGroup(m_Toolbar.UltraToolbarsManager1, CustomKeys.TollTicketActionGroup, _
            CustomKeys.VoidTollTicket, shouldEnable)
    End Sub


    Private Sub EnableTicketTypeButtons(ByVal EnableTheGroup As Boolean)
        EnableRibbonActionsByGroup(m_Toolbar.UltraToolbarsManager1, CustomKeys.TicketTypeGroup, EnableTheGroup)
    End Sub
    Private Sub EnableCallActionsButtons(ByVal EnableTheGroup As Boolean)
        EnableRibbonActionsByGroup(m_Toolbar.UltraToolbarsManager1, CustomKeys.CallActionsGroup, EnableTheGroup)
    End Sub

#End Region



End Class
