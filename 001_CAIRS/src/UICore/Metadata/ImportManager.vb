' Reads every selected file, starts one transfer per file, and counts the completion callbacks.
' When the count reaches the number of files, it reports either success or the last error
' recorded. DoImport never resets the counters, so each instance handles a single import.
Namespace UICore.Metadata
  Public Class ImportManager
    Private TotalFiles As Integer
    Private TotalUploaded As Integer
    Private TotalFailed As Integer
    Private LastError As Exception

    Public Sub DoImport()
      Try
        Dim files As String() = TransferUtil.OpenFile
        ' Both a Nothing array and an empty array give 0, so a cancelled selection returns here.
        If (files?.Length).GetValueOrDefault() = 0 Then
          Return
        End If
        TotalFiles = files.Length
        TransferUtil.UpdateProgress("Reading files and starting uploads.")
        Dim contents(TotalFiles - 1) As String
        ' All files are read before any transfer starts, so a read failure aborts before anything
        ' is uploaded.
        For idx As Integer = 0 To TotalFiles - 1 Step 1
          contents(idx) = System.IO.File.ReadAllText(files(idx))
        Next
        For idx As Integer = 0 To TotalFiles - 1 Step 1
          Dim file As String = files(idx)
          Dim storage As String = contents(idx)
          TransferUtil.TransferDTOListFromRaw(storage, AddressOf ActionCompleted, file)
        Next

        TransferUtil.UpdateProgress("Uploads started successfully.")
      Catch ex As Exception
        DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
      End Try
    End Sub

    Private Sub ActionCompleted(sender As Object, e As Unique.Utilities.ModelState)
      ' Counts every completion, failed or not, so the total check below still fires when some
      ' files fail.
      TotalUploaded += 1
      If e.Exception IsNot Nothing Then
        TotalFailed += 1
        LastError = e.Exception
      End If
      If TotalFiles = TotalUploaded Then
        If TotalFailed > 0 Then
          Dim view As New FrmCoreProgressNotification
          view.ShowProgress("Metadata import returned an error.")
          ' Only the most recent failure is shown, even when several files failed.
          view.ShowError(LastError, Nothing)
        Else
          TransferUtil.UpdateProgress("Metadata upload completed successfully.")
        End If
      End If
    End Sub

  End Class
End Namespace
