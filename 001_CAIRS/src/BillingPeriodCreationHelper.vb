' Creates a new billing period in two asynchronous round trips through WinController. ShowNew
' builds a fresh helper holding the callback, display option and delete function. It first loads
' selection data, then opens the creation form only when the "Use Enhanced Customer Codes" setting
' is on, passing the helper itself to that form. CreateBillingPeriod sends the validated DTO for
' insert. On a returned GUID, it opens the billing period edit form with the stored values.
Imports Unique
Imports Unique.Framework
Imports Unique.CoreBase.Root
Imports Unique.Utilities
Imports Unique.CAIRS.WPF.Areas.Billing
Imports Unique.DTO.Table.BillingPeriod
Imports Unique.Framework.Billing.Dynamic.ViewModel

Public Class BillingPeriodCreationHelper
Implements IBillingPeriodCreationHelper
''' <summary>
''' Each call gets its own helper, so the three stored values stay tied to one creation flow until
''' the edit form opens.
''' </summary>
Public Shared Sub ShowNew(p_callBack As FrmGenericEditMain.Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
	Dim creationHelper As New BillingPeriodCreationHelper()
	creationHelper.CallBack = p_callBack
	creationHelper.DeleteFunction = deleteFunction
	creationHelper.DisplayOptionForForm = displayOption
	creationHelper.DoShowNew()
End Sub
Public Property CallBack() As FrmGenericEditMain.Callback
Public Property DisplayOptionForForm() As Long
Public Property DeleteFunction() As FrmGenericEditDetails.DeleteRecordDelegate
Private Sub DoShowNew()
	Dim p1ms As ModelState = New ModelState("BillingPeriod.INSERT.BEGIN")
	WinController.TransferControlAsync(p1ms, AddressOf ShowFormAfterDataLoaded, "Loading billing period and fiscal year selection data.")
End Sub
Private Sub ShowFormAfterDataLoaded(sender As Object, p_modelState As ModelState)
	Dim ex As Exception = p_modelState.Exception
	If ex IsNot Nothing Then
		' A failed load ends the flow silently, with no form and no message.
		Return
	End If
	' The setting defaults to False, so the form opens only when it is explicitly enabled.
	If SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
		Dim p4wform As FrmCreateBillingPeriod = FrmCreateBillingPeriod.CreateFromModelState(p_modelState, Me)
		Main.PositionToMainForm(p4wform)
		p4wform.Show()
	Else
		Dim msg = [String].Format("This option is available only if {0} is set to True.", "Use Enhanced Customer Codes")
		DisplayMessage.ShowMessage(msg, MsgBoxStyle.OkOnly, Nothing)
	End If
End Sub
Public Sub CreateBillingPeriod(viewModel As CreateBillingPeriodViewModel) Implements IBillingPeriodCreationHelper.CreateBillingPeriod
	' Validation runs before the DTO is built, so the insert request is sent only after it
	' returns.
	viewModel.Validate()
	Dim newDTO As DTOBasic = viewModel.CreateNewDTO()
	Dim p8ms As ModelState = New ModelState("BillingPeriod.INSERT")
	p8ms.HashTable("DTOSingle") = newDTO
	WinController.TransferControlAsync(p8ms, AddressOf CreateBillingPeriodComplete, "Creating new billing period")
End Sub
Private Sub CreateBillingPeriodComplete(sender As Object, modelInsert As ModelState)
	Dim newGuid As System.Guid = GuidHelper.ObjectToGuid(modelInsert.HashTable("GUID"))
	' An empty GUID ends the flow without opening the edit form.
	If newGuid <> Guid.Empty Then
		Dim formEdit As FrmBillingPeriodMain = New FrmBillingPeriodMain(Me.CallBack, Me.DisplayOptionForForm, Me.DeleteFunction)
		' When ShowForm returns False, the form is disposed here rather than left alive.
		If Not formEdit.ShowForm(newGuid) Then
			ObjectHelper.DisposeExistingObject(formEdit)
		End If
	End If
End Sub
End Class
