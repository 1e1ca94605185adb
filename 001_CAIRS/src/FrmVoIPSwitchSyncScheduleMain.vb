' Ribbon edit form for switch sync schedules: it builds its toolbar, routes tool clicks and passes
' schedule work to its detail form. GetSettings defines a Show group and a Custom Schedule group.
' ManageCustomActions handles those keys and passes every other tool to the base form. The create
' and manage buttons call into the detail form that CreateDetailsForm builds and keeps in
' m_frmJobDetail.
Imports Infragistics.Win.UltraWinToolbars
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.Menu

Public Class FrmVoIPSwitchSyncScheduleMain

    Private Class CustomKeys
        ''' <summary>
        ''' The .ShowItem key is handled the same way as ViewDetails.
        ''' </summary>
        Public Const ViewDetails As String = "ViewDetails", ViewDetailsItem As String = ViewDetails & ".ShowItem"
        ''' <summary>
        ''' These strings serve as both tool keys and captions, so renaming one changes both.
        ''' </summary>
        Public Const ManageSchedule As String = "Manage Custom Schedule", CreateSchedule As String = "Create Custom Schedule"
    End Class

    ''' <summary>
    ''' Only CreateDetailsForm sets this, and the schedule buttons use it, so that call must come
    ''' first.
    ''' </summary>
    Private m_frmJobDetail As FrmVoIPSwitchSyncScheduleDetail

    ''' <summary>
    ''' Shared because it is called in the MyBase.New argument list, before the instance exists.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ToolHelper
        Dim helper As New ToolHelper("Switch Sync Schedule", displayOption)


        helper.BeginNewGroup()
        helper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' Tells the helper which state button is the details toggle.
        helper.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        FrmGenericEditMain.AddHistoryStateButtonTool(helper)
        helper.FinishNewGroup("Show", "Show", False)


        helper.BeginNewGroup()
        helper.AddButtonTool(CustomKeys.ManageSchedule, CustomKeys.ManageSchedule, My.Resources.Images.Sync_Schedule_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.AddButtonTool(CustomKeys.CreateSchedule, CustomKeys.CreateSchedule, My.Resources.Images.Add32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        helper.FinishNewGroup("Custom Schedule", "Custom Schedule", False)

        Return helper
    End Function

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.SwitchSyncScheduleMain, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
                ' Exit Sub keeps handled keys from also reaching the base handler.
                Exit Sub
            Case CustomKeys.CreateSchedule
                CreateSchedule()
                Exit Sub
            Case CustomKeys.ManageSchedule
                ManageSchedule()
                Exit Sub
        End Select

        MyBase.ManageCustomActions(sender, e)
    End Sub

    Private Sub CreateSchedule()
        m_frmJobDetail.CreateSchedule()
    End Sub
    Private Sub ManageSchedule()
        m_frmJobDetail.UpdateExistingSchedule()
    End Sub
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmJobDetail = New FrmVoIPSwitchSyncScheduleDetail()
        Return m_frmJobDetail
    End Function

End Class
