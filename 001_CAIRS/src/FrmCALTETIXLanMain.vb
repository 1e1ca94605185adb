''' <summary>
''' The window of a CALTETIX LAN record (opened by FrmCALTETIXLanMenu): its details, history and
''' reports, as the other CALTETIX record windows have them.
''' </summary>
Public Class FrmCALTETIXLanMain
    Inherits CAIRS.FrmGenericEditMain

    ''' <summary>
    ''' GetSettings is Shared because it runs as an argument to MyBase.New, before instance members
    ''' can be used.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, Unique.CAIRS.Common.Actions.CALTETIX_LAN.InsertBegin, Unique.CAIRS.Common.Actions.CALTETIX_LAN.Insert, Unique.CAIRS.Common.Actions.CALTETIX_LAN.Select, Unique.CAIRS.Common.Actions.CALTETIX_LAN.Update, deleteFunction, GetSettings(displayOption))
        Me.InitializeComponent()
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim toolHelper As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("CALTETIX LAN", displayOption)
        toolHelper.BeginNewGroup()
        toolHelper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Circuit_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        FrmGenericEditMain.AddHistoryStateButtonTool(toolHelper)
        toolHelper.FinishNewGroup("Show", "Show", False)
        FrmGenericEditMain.AddMenuReportGroup(toolHelper)

        ' The key the General state button was added with, so the base form knows the details view.
        toolHelper.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return toolHelper
    End Function

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                Me.ShowDetails(True)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCALTETIXLanDetail()
    End Function
End Class
