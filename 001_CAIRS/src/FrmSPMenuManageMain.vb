' Shows the subscriber portal menu management list and adds a "Global Actions" toolbar group with
' one button that resets subscriber menu visibility. The default delete and save-and-new tools are
' hidden. A click on the reset button saves pending edits first, then hands control to the global
' reset model state.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions

Public Class FrmSPMenuManageMain
    Inherits FrmGenericListMain

    ''' <summary>
    ''' Each key is used as both tool key and caption, and ManageCustomActions matches e.Tool.Key
    ''' against UpdateAllSubscribers, so the text passed to AddButtonTool must stay identical to the
    ''' Case value.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
        Public Const UpdateAllSubscribers As String = "Reset Subscriber Menu Visibility"
        Public Const GlobalActionsGroup As String = "Global Actions"
    End Class

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, _
        GetSettings(displayOption), _
        New ControlUtilities.Generic.UniqueActionSet("SPMenuManagement.SELECT", Nothing, Nothing, _
        "SPMenuManagement.UPDATE", Nothing, Nothing))
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Shared because it is evaluated as an argument to MyBase.New, before the instance exists.
    ''' </summary>
    Private Overloads Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim tlbr As New ControlUtilities.UltraToolbar.ToolHelper("Subscriber Portal Menu Management", displayOption)
        tlbr.HideDefaultDeleteAction = True
        tlbr.HideDefaultSaveAndNewAction = True
        tlbr.FormCaption = "Subscriber Portal Menu Management"
        tlbr.BeginNewGroup()
        tlbr.AddButtonTool(CustomKeys.UpdateAllSubscribers, CustomKeys.UpdateAllSubscribers, My.Resources.Images.Subscriber_Edit_32)
        tlbr.FinishNewGroup(CustomKeys.GlobalActionsGroup, CustomKeys.GlobalActionsGroup)
        Return tlbr
    End Function
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.UpdateAllSubscribers
                UpdateAllSubscribers()
            ' Keys other than the reset button go to the base handler, so the standard toolbar
            ' tools keep working.
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub UpdateAllSubscribers()
        ' If saving fails, the reset is skipped entirely.
        If Not SaveAll(False) Then Exit Sub
        Dim modelStae As New ModelState("SPMenuManagement.UPDATE.GlobalReset")
        ' The success message appears only when TransferControl returns True.
        If WinController.TransferControl(modelStae, Me, True) Then
            DisplayMessage.Show("Process Completed Successfully.")
        End If
    End Sub

End Class
