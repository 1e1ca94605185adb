' Provides the edit window for switch sync history records. The constructor hands the base form a
' callback, a new SwitchSyncHistory action, toolbar settings built from the display option, and a
' delete delegate. The toolbar gets a "Show" group holding a General view-details state button and
' a history button, followed by a report group. Tool clicks with either view-details key open the
' details form, which CreateDetailsForm supplies, and all other keys go to the base form.
Imports VB = Microsoft.VisualBasic
Imports Unique.Utilities
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.Common.Actions

Public Class FrmVoIPSwitchSyncHistoryMain
    Inherits CAIRS.FrmGenericEditMain

    Public Sub New(ByVal p_callBack as FrmGenericEditMain.Callback, ByVal displayOption as Long, _
                   byval deleteFunction as FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.SwitchSyncHistory, GetSettings(displayOption), deleteFunction)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shared because it runs inside the MyBase.New argument list, where instance members cannot
    ''' yet be used.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) as ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Switch Sync History", displayOption)

        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, _
                                    Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, _
                                    "StaySelected", False)
        AddHistoryStateButtonTool(settings)
        settings.FinishNewGroup("Show", "Show", false)
        AddMenuReportGroup(settings)

        ' Uses the same key as the General button added above, so the base form and that button
        ' refer to one tool.
        settings.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return settings
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            ' Both the plain key and its "ViewDetails.ShowItem" variant open the details view in
            ' the same way.
            Case CustomKeys.ViewDetails , CustomKeys.ViewDetailsItem
                ShowDetails(True)

            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return new FrmVoIPSwitchSyncHistoryDetail
    End Function

    Friend Overrides Sub Delete()
        MyBase.Delete()
    End Sub

    ''' <summary>
    ''' Tool keys shared by GetSettings and ManageCustomActions, so the two must stay matched.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails as String = "ViewDetails"
        Public Const ViewDetailsItem as String = "ViewDetails.ShowItem"

    End Class


End Class
