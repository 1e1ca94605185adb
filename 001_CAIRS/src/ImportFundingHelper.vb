' Imports funded program data from an XLSX workbook. The user picks a file, the insert and update
' privileges are checked, and the user picks a sheet. That sheet is read into a DataSet, which is
' handed to the FundedProgram.INSERT.ImportFundedProgramData action asynchronously while a
' progress form is shown. ImportComplete then shows either the error or the action's
' "ReturnMessage" text. FrmProgress holds the progress form from the start of the import to the
' callback.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.FormInterfaces
Imports Unique.Utilities
Imports Unique.Framework.Constants
Imports Unique.Framework.SystemSetting
Imports Unique.Framework.SystemSetting.Data
Imports Unique.DataFile
Imports Unique.DataFile.XLSX
Imports Unique.CoreBase.Root
Imports Unique.Utilities.UniqueForms
Public Class ImportFundingHelper


	Public Shared Sub UserImportFunding()
		' A new instance per import means FrmProgress only ever refers to this run's progress
		' form.
		Dim userHelper As New ImportFundingHelper()
		userHelper.DoUserImportFunding()
	End Sub

	Public Sub DoUserImportFunding()
		Using mc_OpenFileDialog As New System.Windows.Forms.OpenFileDialog
			mc_OpenFileDialog.CheckFileExists = True
			mc_OpenFileDialog.Multiselect = False
			mc_OpenFileDialog.Title = "Select XLSX file to import"
			mc_OpenFileDialog.Filter = "XLSX Files (*.xlsx)|*.xlsx"
			' If the dialog is cancelled, nothing is read and no privilege check runs.
			If mc_OpenFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
				DoUserImportFunding_ImportFile(mc_OpenFileDialog.FileName)
			End If
		End Using
	End Sub

	Private Property FrmProgress As FrmCoreProgressNotification
	Private Sub DoUserImportFunding_ImportFile(ByVal filePath As String)
		'****************************
		'Make sure that user has permissions
		If Not ApplicationData.Privileges.ActionAllowed("FundedProgram.INSERT") OrElse Not ApplicationData.Privileges.ActionAllowed("FundedProgram.UPDATE") Then
			DisplayMessage.Show("To import funded program information, you must have permission to add and update funded program data.  Please contact your system administrator.", "Access Denied")
			Return
		End If

		'****************************
		'Get the sheet id (we ask because there can be more than one)
		Dim mc_sheet As Nullable(Of Short) = New ExcelSheetSelector().GetSheetNumberFromUser(filePath)
		' No value means the user cancelled sheet selection, so the import stops.
		If Not mc_sheet.HasValue Then Exit Sub
		' Falls back to sheet 0 only if the conversion fails.
		Dim mc_sheetId As Short = ConvHelper.TryShort(mc_sheet, 0)

		'****************************
		'Import the dataset
		Dim mc_ReaderToDataSet As New Reader.TransferToDataset
		Dim mc_ImportedToDataSet As DataSet = mc_ReaderToDataSet.DoTransfer(filePath, Nothing, mc_sheetId)

		'****************************
		'Transfer the information from the data set using the action
		Dim mc_state As New ModelState("FundedProgram.INSERT.ImportFundedProgramData")
		' The action gets the sheet contents under the "DataSet" key.
		mc_state.HashTable("DataSet") = mc_ImportedToDataSet

		'****************************
		'Perform the process
		FrmProgress = New FrmCoreProgressNotification
		FrmProgress.ShowProgress("Importing Funding Data . . .")
		WinController.TransferControlAsync(mc_state, AddressOf ImportComplete)

	End Sub
	Private Sub ImportComplete(sender As Object, ms As ModelState)
		' If the progress form was closed while the import ran, the result is not shown.
		If FrmProgress Is Nothing OrElse FrmProgress.IsDisposed Then Return

		If ms.Exception IsNot Nothing Then
			' On error the progress form stays open to display the exception.
			FrmProgress.ShowError(ms.Exception)
		Else
			FrmProgress.EndProgress()
			ObjectHelper.DisposeExistingObject(FrmProgress)
			FrmProgress = Nothing

			' The message text comes from the action, so the same dialog reports both success and
			' problems in the rows.
			DisplayMessage.Show(StringManip.ObjectToString(ms.HashTable("ReturnMessage")))
		End If
	End Sub

End Class
