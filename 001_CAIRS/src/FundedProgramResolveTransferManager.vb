' Resolves, fully or partly, transfers that have available funding in their funded program. The
' user first confirms and the privilege is checked, then a progress form is shown and the UPDATE
' action is started through WinController.TransferControlAsync. ResolveComplete receives the
' resulting ModelState, closes the progress form, and then either reports that nothing was
' resolved or opens a list of the resolved transfers, filtered by the GUID the action returned.
' FrmProgress carries the progress form from the start to the callback.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.FormInterfaces
Imports Unique.Utilities
Imports Unique.Utilities.UniqueForms

Imports Unique.Framework.Constants
Imports Unique.Framework.SystemSetting
Imports Unique.Framework.SystemSetting.Data
Imports Unique.DataFile
Imports Unique.DataFile.XLSX
Imports Unique.CoreBase.Root
Public Class FundedProgramResolveTransferManager

	Public Shared Sub UserResolveTransfer()

		' A new instance per run keeps this run's FrmProgress apart from any other run.
		Dim userHelper As New FundedProgramResolveTransferManager()
		userHelper.DoUserResolveTransfer()

	End Sub

	Private Property FrmProgress As FrmCoreProgressNotification
	Private Sub DoUserResolveTransfer()
		Dim mc_q As DialogResult = DisplayMessage.Show("Resolve or partially resolve transfers in cases where there is any available funding in the related Funded Program?", "Resolve Transfers with Available Funding?", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
		' Cancel or closing the dialog exits before the privilege check, so no action starts.
		If mc_q <> DialogResult.OK Then Exit Sub


		'****************************
		'Make sure that user has permissions
		If Not ApplicationData.Privileges.ActionAllowed("BillingFundedProgramUnderfundedCostTransfer.UPDATE.PartiallyResolveTransfersWithAvailableFunding") Then
			DisplayMessage.Show("To transfer costs for accounts with negative funded program balances, you must have permission to add 'Billing Funded Program Negative Balance Cost Transfer' data.  Please contact your system administrator.", "Access Denied")
			Return
		End If

		' Uses the same action key as the privilege check above.
		Dim mc_state As New ModelState("BillingFundedProgramUnderfundedCostTransfer.UPDATE.PartiallyResolveTransfersWithAvailableFunding")

		'****************************
		'Perform the process
		FrmProgress = New FrmCoreProgressNotification
		FrmProgress.ShowProgress("Resolving transfers with available funding . . .")
		WinController.TransferControlAsync(mc_state, AddressOf ResolveComplete)
	End Sub
	Private Sub ResolveComplete(sender As Object, ms As ModelState)
		' If the user closed the progress form before the action finished, the result is dropped.
		If FrmProgress Is Nothing OrElse FrmProgress.IsDisposed Then Return

		If ms.Exception IsNot Nothing Then
			' On error the progress form stays open to show the exception and is not disposed
			' here.
			FrmProgress.ShowError(ms.Exception)
		Else
			FrmProgress.EndProgress()
			ObjectHelper.DisposeExistingObject(FrmProgress)
			FrmProgress = Nothing


			' The GUID comes back under the "GUID" key, and Guid.Empty is treated as no transfers
			' resolved.
			Dim mc_ret As Guid = GuidHelper.ObjectToGuid(ms.HashTable("GUID"))

			If mc_ret = Guid.Empty Then
				DisplayMessage.Show("There were no tranfers that could be resolved.", "No transfers resolved.")
			Else
				Dim mc_frm As New FrmGenericListMain(New ControlUtilities.UltraToolbar.ToolHelper("Resolved Transfers", 0),
					New ControlUtilities.Generic.UniqueActionSet("BillingFundedProgramUnderfundedCostTransfer.LIST.ResolvedTransferDetail", Nothing, Nothing, Nothing, Nothing, "Resolved Transfers"))

				Dim mc_stateToLoadMainForm As New List(Of UniqueModelStateItem)
				' Passing the GUID as a constant limits the detail list to the transfers resolved
				' in this run.
				mc_stateToLoadMainForm.Add(UniqueModelStateItem.CreateForConstant("GUID", mc_ret))
				mc_frm.ShowFormAsync(mc_stateToLoadMainForm)
			End If

		End If
	End Sub

End Class
