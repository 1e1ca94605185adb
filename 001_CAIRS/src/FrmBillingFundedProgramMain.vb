''' <summary>
''' Edit form for funded program records. Its ribbon comes from GetSettings, and clicks on the
''' General (ViewDetails) tool open the detail view. Every other tool key goes to the base handler,
''' and the base class gets its detail form, FrmBillingFundedProgramDetail, through
''' CreateDetailsForm.
''' </summary>
Public Class FrmBillingFundedProgramMain
	Inherits FrmGenericEditMain

	Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
		MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.FundedProgram, GetSettings(displayOption), deleteFunction)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call.

	End Sub

	''' <summary>
	''' Shared because it runs inside the MyBase.New argument list, before the instance exists. The
	''' General state button and the history button share one "Show" group, followed by the file
	''' attachments group.
	''' </summary>
	Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
		Dim mc_ToolSettings As New ControlUtilities.UltraToolbar.ToolHelper("Funded Program", displayOption)
		mc_ToolSettings.BeginNewGroup()
		mc_ToolSettings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Building_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
		mc_ToolSettings.ViewDetailsStateToolKey = CustomKeys.ViewDetails
		AddHistoryStateButtonTool(mc_ToolSettings)
		mc_ToolSettings.FinishNewGroup("Show", "Show", False)

		AddFileAttachmentsGroup(mc_ToolSettings, New Unique.CAIRS.Common.Actions.FundedProgram)

		Return mc_ToolSettings
	End Function

	Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
		Select Case e.Tool.Key
			' Both the ribbon button key and its ".ShowItem" variant open the details view. Any
			' other key falls through to the base handler.
			Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
				Me.ShowDetailsFromRibbon()
			Case Else
				MyBase.ManageCustomActions(sender, e)
		End Select
	End Sub

	Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
		Return New FrmBillingFundedProgramDetail()
	End Function

	''' <summary>
	''' These keys are shared by GetSettings and ManageCustomActions, so both must use the same
	''' strings for a click to be recognised.
	''' </summary>
	Private Class CustomKeys
		Public Const ViewDetails As String = "ViewDetails"
		Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
	End Class
End Class
