' Edit form for a billing period, built on the generic edit main form. Its ribbon adds detail and
' history views, reports, attachments and three billing actions. Tool clicks are routed by key.
' Rollback, finalize and email each confirm with the user first, then send a server request keyed
' by the detail form's record GUID. Their asynchronous completions return early if the form was
' disposed or the request raised an exception. Finalize also refreshes the form and runs a service
' monitor that refreshes it again, while rollback closes the form once it is done.
Imports Infragistics.Win.UltraWinToolbars
Imports Unique
Imports Unique.CAIRS
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.Framework

Public Class FrmBillingPeriodMain
	Inherits FrmGenericEditMain

	Private m_frmCustomDetail As FrmBillingPeriodDetail

	''' <summary>
	''' Keys shared by GetSettings, which registers the tools, and ManageCustomActions, which
	''' dispatches on them. ViewDetailsItem evaluates to "ViewDetails.ShowItem".
	''' </summary>
	Private Class CustomKeys
		Public Const ViewDetails As String = "ViewDetails"
		Public Const ViewDetailsItem As String = ViewDetails + ".ShowItem"
		Public Const RollbackRun As String = "Rollback"
		Public Const FinalizeRun As String = "Finalize"
		Public Const EmailSummary As String = "Email"
	End Class

	Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
		MyBase.New(p_callBack, New Common.Actions.BillingPeriod, GetSettings(displayOption), deleteFunction)
		InitializeComponent()

	End Sub
	''' <summary>
	''' Shared because it is evaluated inside the MyBase.New argument list, where instance members
	''' cannot be used yet.
	''' </summary>
	Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
		Dim ss As New ControlUtilities.UltraToolbar.ToolHelper("Billing Period", displayOption)

		ss.HideDefaultSaveAndNewAction = True

		ss.BeginNewGroup()
		ss.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
		FrmGenericEditMain.AddHistoryStateButtonTool(ss)
		ss.FinishNewGroup("Show", "Show", False)

		FrmGenericEditMain.AddMenuReportGroup(ss)

		ss.BeginNewGroup()
		ss.AddButtonTool(CustomKeys.RollbackRun, "Rollback", My.Resources.Images.Delete_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
		ss.AddButtonTool(CustomKeys.FinalizeRun, "Finalize", My.Resources.Images.History_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
		ss.AddButtonTool(CustomKeys.EmailSummary, "Email", My.Resources.Images.Mailed_Bill_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
		ss.FinishNewGroup("Billing Actions", "Billing Actions", False)

		FrmGenericEditMain.AddFileAttachmentsGroup(ss, New Common.Actions.BillingPeriod)

		ss.ViewDetailsStateToolKey = CustomKeys.ViewDetails
		Return ss
	End Function

	Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As ToolClickEventArgs)
		Select Case e.Tool.Key
			' The state button and its item key both open the same details view.
			Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
				ShowDetailsFromRibbon()
			Case CustomKeys.RollbackRun
				RollbackRun()
			Case CustomKeys.FinalizeRun
				BeginFinalizeRun()
			Case CustomKeys.EmailSummary
				SetEmailRequestDateClearLog()
			' Keys not listed here fall through to the base form's handling.
			Case Else
				MyBase.ManageCustomActions(sender, e)
		End Select

	End Sub

	Private Sub RollbackRun()
		If DisplayMessage.ShowMessage("Rollback all billing runs associated with this billing period?", MsgBoxStyle.YesNo, "Rollback confirmation.") <> MsgBoxResult.Yes Then Return
		Dim modelRollback As New Utilities.ModelState("BillingRun.DELETE.RollbackBillingRunList")
		' m_frmDetails comes from the base form; its GUID field identifies the billing period
		' whose runs are rolled back.
		modelRollback.HashTable("GUID") = m_frmDetails.GuidFieldValue
		WinController.TransferControlAsync(modelRollback, AddressOf RollbackRunCompleted, "Rolling back billing period billing run.")

	End Sub

	Private Sub RollbackRunCompleted(ByVal sender As System.Object, ByVal e As Utilities.ModelState)
		' The form may have been closed while the request ran, so the handler returns before
		' touching it.
		If Me.IsDisposed Then Return
		If e.Exception IsNot Nothing Then Exit Sub
		InitCallBack()
		' The save-changes prompt flag is turned off so that Close does not ask about edits to a
		' period whose runs were just rolled back.
		doesSaveChangesPrompt = False
		Me.Close()
	End Sub

	Private Sub BeginFinalizeRun()
		' The setting changes only the confirmation text: when it is on, the user is also warned
		' that a later rollback means reimporting billing data.
		If SystemSetting.LoadStandard.GetBoolean("Discard Original Billing Data After Finalize", False) Then
			If DisplayMessage.ShowMessage("Finalize billing runs associated with this billing period? " + ControlChars.NewLine _
					+ "Finalizing will make bills available in Subscriber Portal. " & ControlChars.NewLine _
					+ "If billing is rolled back later, billing data will need to be reimported. ", MsgBoxStyle.YesNo, "Finalize confirmation.") <> MsgBoxResult.Yes Then Return

		Else
			If DisplayMessage.ShowMessage("Finalize billing runs associated with this billing period? " + ControlChars.NewLine _
					+ "Finalizing will make bills available in Subscriber Portal.", MsgBoxStyle.YesNo, "Finalize confirmation.") <> MsgBoxResult.Yes Then Return

		End If

		' Unsaved edits must be dealt with first. If the save prompt returns False, finalize is
		' abandoned before any request is sent.
		If HasChanges() Then
			If PromptSaveBeforeContinue(False) = False Then Return
		End If

		Dim modelFinalize As New Utilities.ModelState("BillingRunFinalize.UPDATE.FinalizeBillingRunList")
		modelFinalize.HashTable("GUID") = m_frmDetails.GuidFieldValue
		WinController.TransferControlAsync(modelFinalize, AddressOf InitializeAndMonitorBillingCESProcess, "Finalizing billing period billing run.")

	End Sub

	Private Sub InitializeAndMonitorBillingCESProcess(ByVal sender As System.Object, ByVal e As Utilities.ModelState)
		If Me.IsDisposed Then Return
		If e.Exception IsNot Nothing Then Exit Sub
		' The form refreshes right after finalize is accepted, and again in
		' CreateBillingRunMonitoringComplete when the background processing ends.
		RefreshForm()
		Dim listRefreshMonitor As New UICore.SingleServiceMonitor()
		' This starts the same CES process that billing run creation uses; its completion here
		' only refreshes this form.
		AddHandler listRefreshMonitor.MonitoringComplete, AddressOf CreateBillingRunMonitoringComplete
		listRefreshMonitor.StartAndMonitorCESProcess("BillingRun.INSERT.ManageCESProcess", "Processing Rate Adjustments, New Billing Runs, Cost Transfers, and Managing Finalized Billing Runs")
	End Sub


	Private Sub CreateBillingRunMonitoringComplete(ByVal sender As System.Object, ByVal e As UICore.MonitoringCompleteEventArgs)
		If Me.IsDisposed Then Return
		RefreshForm()
	End Sub

	Private Sub SetEmailRequestDateClearLog()
		' A synchronous check that must run before asking the user: it counts the runs in this
		' period that are not yet finalized.
		Dim modelCheck As New Utilities.ModelState("BillingRun.LIST.CheckBillingPeriodRuns")
		modelCheck.HashTable("GUID") = m_frmDetails.GuidFieldValue
		WinController.TransferControl(modelCheck)

		' A missing or non-numeric count becomes 0 and lets the request proceed. For example, a
		' count of 2 shows the message about 2 run(s) not finalized and stops.
		Dim rowCount As Integer = ConvHelper.TryInteger(modelCheck.HashTable("InitialListRecordCount"), 0)
		If rowCount > 0 Then
			DisplayMessage.ShowMessage("Cannot send email request, " & rowCount & " billing period run(s) not " & _
																 "finalized. All runs must be finalized before request can be sent.", MsgBoxStyle.Critical, Nothing)
			Return
		End If
		If DisplayMessage.ShowMessage("Ready to send bills to emails related to customer code.  Request send now?", MsgBoxStyle.YesNo, Nothing) <> MsgBoxResult.Yes Then Return

		Dim modelReqEmail As New Utilities.ModelState("BillingRun.DELETE.SetEmailRequestDateClearLog")
		modelReqEmail.HashTable("GUID") = m_frmDetails.GuidFieldValue
		WinController.TransferControlAsync(modelReqEmail, AddressOf EmailRequestCompleted, "Set Email Request Date.")
	End Sub
	Private Sub EmailRequestCompleted(ByVal sender As System.Object, ByVal e As Utilities.ModelState)
		If Me.IsDisposed Then Return
		If e.Exception IsNot Nothing Then Exit Sub
		' On success only the callback runs, and the form stays open, unlike after rollback.
		InitCallBack()
	End Sub

	Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
		' Keeps a typed reference to the detail form while handing it to the base class as the
		' generic type.
		m_frmCustomDetail = New FrmBillingPeriodDetail
		Return m_frmCustomDetail
	End Function

End Class
