''' <summary>
''' Main list form for task groups. It passes a callback, the SystemTaskListGroups actions and a
''' custom toolbar to the base class. Settings adds a "Resend" ribbon group with two state buttons.
''' ManageCustomActions handles clicks on those two keys and passes every other key to the base. The
''' details form comes from the project's default form instance.
''' </summary>
Public Class FrmSystemTaskListMain
    Inherits FrmGenericEditMain

    Public Sub New(ByVal p_callBack As CAIRS.FrmGenericEditMain.Callback)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.SystemTaskListGroups, Settings(), Nothing)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub New()
        MyBase.New(Nothing, New Unique.CAIRS.Common.ActionSetBase(), Nothing, Nothing)
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' These keys both create the tools in Settings and are matched in ManageCustomActions, so the
    ''' two places must stay in step.
    ''' </summary>
    Private Class CustomKeys
        Public Const SyncIssues = "SyncIssues"
        Public Const SendToUnique = "SendToUnique"
    End Class

    Private Shared Function Settings() As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper("Sync Issues", 0)

        helper.BeginNewGroup()
        ' Both buttons use the same large image.
        helper.AddStateButtonTool(CustomKeys.SyncIssues, "Sync Issues", My.Resources.Images.Email_Error_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.AddStateButtonTool(CustomKeys.SendToUnique, "Send To Unique", My.Resources.Images.Email_Error_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.FinishNewGroup("Resend", "Resend", False)
        Return helper
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.SyncIssues
                DisplayMessage.Show("Not implmented yet")
            Case CustomKeys.SendToUnique
                DisplayMessage.Show("Not implmented yet")
            ' Any tool key other than the two custom ones is handled by the base form.
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' My.Forms returns the project's default instance, which is created on first use and
        ' reused until it is disposed, so every call shares one details form.
        Return My.Forms.FrmSystemTaskListDetailed
    End Function

End Class
