' Sets up the edit window for one underfunded cost transfer. The ribbon has a "Show" group, made
' of a General state button and the shared history button, followed by the report menu group.
' Clicks on General call ShowDetails(True), and every other tool key goes to the base window. The
' Actions object handed to the base ties the window to the transfer record type.
Imports Unique.CAIRS.Common

''' <summary>
''' Edit window of one underfunded cost transfer (Actions.BillingFundedProgramUnderfundedCostTransfer:
''' a cost moved to the default account because the funded program could not cover it), opened
''' from the underfunded transfer menu's transfer views.
''' </summary>
Public Class FrmFundedProgramUnderfundedTransferMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' The key is registered as a button by GetSettings and matched again in ManageCustomActions,
    ''' so both places must keep using this one constant.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
    End Class

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback,
                   ByVal displayOption As Long,
                   ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared because it is evaluated inside the MyBase.New call, where the
        ' language allows no instance members yet.
        MyBase.New(p_callBack, New Actions.BillingFundedProgramUnderfundedCostTransfer, GetSettings(displayOption), deleteFunction)
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        ' The display option goes straight into the ToolHelper constructor here, not through
        ' FormDisplayOptions.
        Dim returnTool As New ControlUtilities.UltraToolbar.ToolHelper("Underfunded Cost Transfer", displayOption)
        returnTool.BeginNewGroup()
        returnTool.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Accounts_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        FrmGenericEditMain.AddHistoryStateButtonTool(returnTool)
        returnTool.FinishNewGroup("Show", "Show", False)
        FrmGenericEditMain.AddMenuReportGroup(returnTool)
        ' This points the helper at the same key registered as the General button above.
        returnTool.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return returnTool
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ShowDetails(True)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

End Class
