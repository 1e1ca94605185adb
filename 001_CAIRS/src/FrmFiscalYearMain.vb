''' <summary>
''' Fiscal-year edit screen built on the generic edit form. A shared ribbon definition with a
''' details toggle, history and report groups is handed to the base constructor. Clicks on the
''' details keys open FrmFiscalYearDetail, and every other tool key is passed back to the base
''' handler.
''' </summary>
Public Class FrmFiscalYearMain
    Inherits FrmGenericEditMain

    Public Sub New(p_callBack As Callback, displayOption As Int64, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings must be Shared because it runs inside the MyBase.New argument list, before
        ' the instance exists.
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.BillingFiscalYear, GetSettings(displayOption), deleteFunction)
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings(displayOption As Int64) As ControlUtilities.UltraToolbar.ToolHelper
        Dim ribbonHelper = New ControlUtilities.UltraToolbar.ToolHelper("Fiscal Year", displayOption)
        ribbonHelper.BeginNewGroup()
        ribbonHelper.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        ' The history button goes inside the still-open group, so it appears beside General under
        ' Show.
        AddHistoryStateButtonTool(ribbonHelper)

        ribbonHelper.FinishNewGroup("Show", "Show", False)

        ' Reports form their own group, so they are added only after FinishNewGroup closes Show.
        AddMenuReportGroup(ribbonHelper)

        ' This tells the base which key is the details toggle, and it must match a key handled in
        ' ManageCustomActions.
        ribbonHelper.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return ribbonHelper
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' The cast works because ToolClickEventArgs derives from ToolEventArgs, which exposes the
        ' clicked Tool.
        Select Case DirectCast(e, Infragistics.Win.UltraWinToolbars.ToolEventArgs).Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetailsFromRibbon()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmFiscalYearDetail
    End Function

End Class
