' Rolls back and retries failed vendor media file imports, then restarts monitoring of the import
' service. RetrySingleFile and RetryAllFiles turn rows into file DTOs and both call
' RetryFromDTOList. That method confirms with the user, shows a progress form and sends the list
' to the server on a BackgroundWorker. The progress form is kept in m_frmProgress between those
' steps. RetryCompleted is raised when there is nothing to do or the user declines, again after
' the worker ends, and once more when monitoring finishes.
Namespace VendorMediaUICode
Public Class RetryFailedImport
    Public Event RetryCompleted(ByVal sender As Object, ByVal e As EventArgs)

    Dim m_frmProgress As FrmCoreProgressNotification

    ''' <summary>
    ''' The progress form is closed and disposed only when asked; either way, listeners receive
    ''' RetryCompleted.
    ''' </summary>
    Private Sub OnRetryCompleted(ByVal closeProgressForm As Boolean)
        If closeProgressForm AndAlso m_frmProgress IsNot Nothing Then
            m_frmProgress.EndProgress()
            Unique.Utilities.ObjectHelper.DisposeExistingObject(m_frmProgress)
            m_frmProgress = Nothing
        End If

        RaiseEvent RetryCompleted(Me, EventArgs.Empty)
    End Sub

    Public Sub RetrySingleFile(ByVal drFile As DataRow)
        Dim bll As New ImportFileTransferManager
        Dim lstFiles As Generic.List(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic)
        lstFiles = bll.TransferFileDataRowToDTOList(drFile)
        RetryFromDTOList(lstFiles)
    End Sub

    Public Sub RetryAllFiles(ByVal dtFiles As DataTable)
        Dim bll As New ImportFileTransferManager
        Dim lstFiles As Generic.List(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic)
        lstFiles = bll.TransferFilesTableToDTOList(dtFiles)

        ' Only the bulk retry drops files that never started; a single row is retried as given.
        lstFiles = bll.FilterRemoveFilesNotStarted(lstFiles)
        RetryFromDTOList(lstFiles)
    End Sub

    Private Sub RetryFromDTOList(ByVal lstFiles As Generic.List(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic))
        If Not lstFiles.Any Then
            DisplayMessage.Show("No files to Retry.  Nothing to do.")
            OnRetryCompleted(False)
            Exit Sub
        End If

        Dim result As DialogResult = DisplayMessage.Show("Are you sure that you want to perform a Retry Failed Import of all imported data?",
                                                      "Retry confirmation",
                                                      MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Any answer other than Yes still raises RetryCompleted, and there is no progress form yet
        ' to close.
        If result <> Windows.Forms.DialogResult.Yes Then
            OnRetryCompleted(False)
            Exit Sub
        End If

        m_frmProgress = New FrmCoreProgressNotification
        m_frmProgress.ShowProgress("Rolling back file upload and import ...")

        Dim bkg As New System.ComponentModel.BackgroundWorker
        AddHandler bkg.DoWork, AddressOf RetryFromDTOList_DoWork
        AddHandler bkg.RunWorkerCompleted, AddressOf RetryFromDTOList_RunWorkerCompleted
        bkg.RunWorkerAsync(lstFiles)
    End Sub

    ''' <summary>
    ''' This runs off the UI thread. An exception from the server call is caught by the
    ''' BackgroundWorker and arrives in e.Error.
    ''' </summary>
    Private Sub RetryFromDTOList_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim lstFiles As Generic.List(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic) = e.Argument

        Dim state As New Unique.Utilities.ModelState("VendorInvoiceImportFile.UPDATE.RetryFailedImport")
        state.HashTable("DTOList") = lstFiles

        WinController.TransferControlNoUI(state)
    End Sub

    Private Sub RetryFromDTOList_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim bError As Boolean = (e.Error IsNot Nothing)
        ' On failure the progress form shows the error and stays open, because OnRetryCompleted
        ' closes it only when there was no error.
        If bError Then
            m_frmProgress.ShowError(e.Error)
        End If
        OnRetryCompleted(Not bError)

        Dim bkg As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)
        bkg.Dispose()

        'Restart monitoring service
        Dim singleMonitor As New CAIRS.UICore.SingleServiceMonitor
        AddHandler singleMonitor.MonitoringComplete, AddressOf Me.OnMonitoringComplete
        ' Monitoring starts whether or not the retry failed, and its completion raises
        ' RetryCompleted again.
        singleMonitor.StartAndMonitorCESProcess("VendorInvoiceImportFile.UPDATE.ManageImportCESProcess", "Import Vendor Media Files")
    End Sub

    Private Sub OnMonitoringComplete(ByVal sender As Object, ByVal e As CAIRS.UICore.MonitoringCompleteEventArgs)
        OnRetryCompleted(False)
    End Sub


End Class
End Namespace
