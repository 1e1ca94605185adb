' Drives creation of a billing run from the desktop client in three asynchronous steps. A shared
' entry point builds a helper, which loads the start-of-insert data from the server and then opens
' the WPF creation form, handing itself to that form. CreateBillingRun sends the filled view model
' as an insert. When a new record GUID comes back, a service monitor waits for server processing,
' and then the run's detail form opens. The two shared fields belong to the type, not to an
' instance, so DoShowNew refuses a new flow while another is loading or its form is visible.
Imports System.Windows
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.UICore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Framework.Billing.Dynamic.ViewModel

Public Class BillingRunCreationHelper
	Implements IBillingRunCreationHelper

	Public Property CallBack As FrmGenericEditMain.Callback
	Public Property DisplayOptionForForm As Long
	Public Property DeleteFunction As FrmGenericEditDetails.DeleteRecordDelegate
	''' <summary>
	''' ShowNew and ShowBillInvoice leave this at the enum's default value; only ShowCostTransfer
	''' sets CostTransfer.
	''' </summary>
	Public Property BillingRunType As DTO.Table.BillingPeriodRun.BillingRunType
	Public Property VendorInvoiceGUID As Guid?
	Public Property InvoiceDate As Date?

	Public Shared Sub ShowNew(p_callBack As FrmGenericEditMain.Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
		Dim h As New BillingRunCreationHelper()
		h.CallBack = p_callBack
		h.DeleteFunction = deleteFunction
		h.DisplayOptionForForm = displayOption
		h.DoShowNew()
	End Sub

	Public Shared Sub ShowCostTransfer(p_callBack As FrmGenericEditMain.Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
		Dim h As New BillingRunCreationHelper()
		h.BillingRunType = DTO.Table.BillingPeriodRun.BillingRunType.CostTransfer
		h.CallBack = p_callBack
		h.DeleteFunction = deleteFunction
		h.DisplayOptionForForm = displayOption
		h.DoShowNew()
	End Sub

	''' <summary>
	''' DisplayOptionForForm and DeleteFunction stay at zero and Nothing here, and those values
	''' reach FrmBillingRunMain at the end of the flow.
	''' </summary>
	Public Shared Sub ShowBillInvoice(p_vendorInvoiceGuid As Guid, invoiceDate As Date, p_callBack As FrmGenericEditMain.Callback)
		Dim h As New BillingRunCreationHelper()
		h.CallBack = p_callBack
		h.VendorInvoiceGUID = p_vendorInvoiceGuid
		h.InvoiceDate = invoiceDate
		h.DoShowNew()
	End Sub

	Private m_recordGuid As Guid

	''' <summary>
	''' True from the start of the data request until its completion arrives, so a second click made
	''' before the form appears is also refused.
	''' </summary>
	Private Shared _createPending As Boolean
	Private Shared _frmCreateBillingRun As WPF.Areas.Billing.FrmCreateBillingRun

	Private Sub DoShowNew()
		' When no form has been opened yet, the null-conditional gives Nothing, which If treats as
		' False.
		If _createPending OrElse _frmCreateBillingRun?.IsVisible Then
			DisplayMessage.ShowMessage("You are already in the process of creating a Billing Run. Please complete that process before proceeding", MsgBoxStyle.OkOnly, Nothing)
			If _frmCreateBillingRun?.IsVisible Then _frmCreateBillingRun.Activate()
			Return
		End If
		_createPending = True
		Dim model As New Utilities.ModelState("BillingRun.INSERT.BEGIN")

		WinController.TransferControlAsync(model, AddressOf ShowFormAfterDataLoaded, "Loading billing Run and fiscal year selection data.")
	End Sub

	Private Sub ShowFormAfterDataLoaded(sender As Object, p_modelState As Utilities.ModelState)
		' Cleared before the exception check so that a failed load does not block later attempts.
		_createPending = False
		If p_modelState.Exception IsNot Nothing Then Exit Sub

		' When the enhanced customer codes setting is off, no form opens and the user only sees
		' the message.
		If Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
			If InvoiceDate.HasValue Then
				p_modelState.HashTable("InvoiceDate") = InvoiceDate
			End If
			Dim frm = WPF.Areas.Billing.FrmCreateBillingRun.CreateFromModelState(p_modelState, Me)
			_frmCreateBillingRun = frm
			frm.ViewModel.VendorInvoiceGUID = VendorInvoiceGUID
			frm.ViewModel.BillingRunType = BillingRunType
			If InvoiceDate.HasValue Then
				'set selected fiscal year to one where invoice date falls within
				Dim fySelected As Boolean = False
				For Each fy In frm.ViewModel.FiscalYearList
					' Both bounds are inclusive and the first matching fiscal year wins. If none
					' matches, neither fiscal year nor billing period is changed.
					If InvoiceDate.Value >= fy.StartDateValue AndAlso InvoiceDate.Value <= fy.EndDateValue Then
						frm.ViewModel.FiscalYear = fy
						fySelected = True
						Exit For
					End If
				Next
				If fySelected Then
					'set billing period to one where invoice date falls within
					For Each bp In frm.ViewModel.BillingPeriodList
						' Only periods of the selected fiscal year are considered, so a period
						' from another year with overlapping dates is never chosen.
						If bp.FiscalYearGUID = frm.ViewModel.FiscalYear.RecordGUID Then
							If InvoiceDate.Value >= bp.StartDate AndAlso InvoiceDate.Value <= bp.EndDate Then
								frm.ViewModel.BillingPeriod = bp
								Exit For
							End If
						End If
					Next
				End If
			End If

			' The bill default and adjustment options are switched on only for standard runs. For
			' other run types the view model keeps its own values.
			If frm.ViewModel.BillingRunType = DTO.Table.BillingPeriodRun.BillingRunType.Standard Then
				frm.ViewModel.ShowBillDefaultOption = True
				frm.ViewModel.ShowBillAdjustmentOption = True
			End If

			Main.PositionToMainForm(frm)
			frm.Show()
		Else
			DisplayMessage.ShowMessage(String.Format("This option is available only if {0} is set to True.", "Use Enhanced Customer Codes"), MsgBoxStyle.OkOnly, Nothing)
		End If

	End Sub

	Public Sub CreateBillingRun(ByVal viewModel As Framework.Billing.Dynamic.ViewModel.CreateBillingRunViewModel) Implements IBillingRunCreationHelper.CreateBillingRun
		viewModel.Validate()
		Dim dtoSingle As DTO.Table.BillingPeriodRun.DTOBasic = viewModel.CreateNewDTO()

		'build model
		Dim model As New Utilities.ModelState("BillingRun.INSERT")
		model.HashTable("DTOSingle") = dtoSingle
		' The billing account comes from the chosen fiscal year's default account, so the view
		' model must have a FiscalYear by this point.
		model.HashTable("BillingAccountGUID") = viewModel.FiscalYear.DefaultAccGUID
		model.HashTable("RelatedGUID") = viewModel.VendorInvoiceGUID
		If InvoiceDate.HasValue Then
			model.HashTable("InvoiceDate") = InvoiceDate
		End If
		WinController.TransferControlAsync(model, AddressOf CreateBillingRunComplete, "Creating new billing Run")
	End Sub

	Private Sub CreateBillingRunComplete(ByVal sender As Object, ByVal modelInsert As Utilities.ModelState)
		' The insert returns the new run's key under GUID. An empty GUID ends the flow here, with
		' no monitor and no detail form.
		Dim newGuid As Guid = Utilities.GuidHelper.ObjectToGuid(modelInsert.HashTable("GUID"))
		If newGuid <> System.Guid.Empty Then
			' Stored on the instance because the monitor's completion handler needs it to open the
			' record.
			m_recordGuid = newGuid
			Dim listRefreshMonitor As New UICore.SingleServiceMonitor()
			AddHandler listRefreshMonitor.MonitoringComplete, AddressOf CreateBillingRunMonitoringComplete
			listRefreshMonitor.StartAndMonitorCESProcess("BillingRun.INSERT.ManageCESProcess", "Processing Billing and Cost Transfers")
		End If
	End Sub

	Private Sub CreateBillingRunMonitoringComplete(ByVal sender As System.Object, ByVal e As UICore.MonitoringCompleteEventArgs)
		Dim frmDetails As New CAIRS.FrmBillingRunMain(CallBack, DisplayOptionForForm, DeleteFunction)
		' The callback runs only when the detail form actually shows; otherwise the unused form is
		' disposed.
		If frmDetails.ShowForm(m_recordGuid) Then
			If CallBack IsNot Nothing Then CallBack.Invoke()
		Else
			Utilities.ObjectHelper.DisposeExistingObject(frmDetails)
		End If
	End Sub

End Class
