''' <summary>
''' Edits one CALTETIX emergency group, following the same pattern as the device edit form but bound
''' to a new CALTETIXEmergencyGroup action. The constructor hands the callback, the delete delegate
''' and the toolbar settings from GetSettings to the base form. GetSettings adds a "Show" group with
''' the General state button and the shared history button, then the shared report group, and
''' registers ViewDetails as the details state key. ManageCustomActions opens the details view for
''' ViewDetails and ViewDetails.ShowItem and sends every other tool key to the base handler.
''' CreateDetailsForm supplies a new FrmCALTETIXEmergencyGroupDetail.
''' </summary>
Public Class FrmCALTETIXEmergencyGroupMain
    Inherits CAIRS.FrmGenericEditMain

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.CALTETIXEmergencyGroup, GetSettings(displayOption), deleteFunction)
        Me.InitializeComponent()
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim toolHelper As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("CALTETIX Emergency Group", displayOption)
        toolHelper.BeginNewGroup()
        toolHelper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        FrmGenericEditMain.AddHistoryStateButtonTool(toolHelper)
        toolHelper.FinishNewGroup("Show", "Show", False)
        FrmGenericEditMain.AddMenuReportGroup(toolHelper)

        toolHelper.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return toolHelper
    End Function

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim toolKey As String = e.Tool.Key
        Select Case toolKey
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                Me.ShowDetails(True)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCALTETIXEmergencyGroupDetail()
    End Function
End Class
