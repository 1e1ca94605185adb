' Builds the switch sync request window from a ribbon layout that is made before the base
' constructor runs. The window then sends the details button's clicks to the details form that
' CreateDetailsForm supplies.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions

''' <summary>
''' Ribbon edit form for switch sync requests, opened from FrmVoIPSwitchSyncRequestMenu. The
''' General state button shows the request details (FrmVoIPSwitchSyncRequestDetail); any other
''' key goes to the base handler.
''' </summary>
Public Class FrmVoIPSwitchSyncRequestMain
    Inherits CAIRS.FrmGenericEditMain

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, _
                   ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.SwitchSyncRequest, GetSettings(displayOption), deleteFunction)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shared because it is called inside the MyBase.New argument list, before the instance exists.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Switch Sync Request", displayOption)

        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Sync_Log_32, _
                                    Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, _
                                    "StaySelected", False)
        AddHistoryStateButtonTool(settings)
        ' Closes the group begun above, so the General and history buttons sit together in the
        ' "Show" group.
        settings.FinishNewGroup("Show", "Show", False)
        AddMenuReportGroup(settings)

        ' Must match the key given to the General button; both come from CustomKeys.ViewDetails.
        settings.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return settings
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' The ".ShowItem" variant of the key is handled the same way as the button itself.
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmVoIPSwitchSyncRequestDetail
    End Function

    ''' <summary>
    ''' These keys are shared by the ribbon setup and the click handler, so renaming one alone
    ''' leaves the button unhandled.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

End Class
