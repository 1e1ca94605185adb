' Builds the edit form for CALTETIX Pickup Group records: the constructor gives the base form a
' new CALTETIXPickupGroup action and a toolbar from GetSettings, and clicks on either view-details
' key open the details while other keys fall to the base handler.
Imports Unique.CAIRS.Common


Public Class FrmCALTETIXPickupGroupMain

	Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
		MyBase.New(p_callBack, New Actions.CALTETIXPickupGroup, GetSettings(displayOption), deleteFunction)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call below:


	End Sub

	''' <summary>
	''' Shared because it runs inside the MyBase.New argument list, before any instance member can
	''' be used.
	''' </summary>
	Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
		Dim tlHelp = New ControlUtilities.UltraToolbar.ToolHelper("CALTETIX Pickup Group", displayOption)

		tlHelp.BeginNewGroup()
		tlHelp.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
		AddHistoryStateButtonTool(tlHelp)
		tlHelp.FinishNewGroup("Show", "Show", False)
		AddMenuReportGroup(tlHelp)

		' Same key as the General button above.
		tlHelp.ViewDetailsStateToolKey = CustomKeys.ViewDetails
		Return tlHelp
	End Function

	Protected  Overrides Sub ManageCustomActions (sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		Select Case e.Tool.Key
			Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
				ShowDetails(True)
				' Returns so the base handler does not also act on this click.
				Exit Sub
		End Select


		MyBase.ManageCustomActions(sender, e)
	End Sub
	Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
		Return New FrmCALTETIXPickupGroupDetail()
	End Function

	Private Class CustomKeys
		Public Const ViewDetails As String = "ViewDetails"
		Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
	End Class
End Class
