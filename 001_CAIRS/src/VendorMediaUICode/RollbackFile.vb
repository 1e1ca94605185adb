' Rolls back uploaded and imported data for one file row, or for every file in a table whose
' status is not 0. Both entry points turn rows into DTOs and meet in RollbackFromDTOList. That
' method stops with a message on an empty list, asks for confirmation, and then runs the server
' delete on a BackgroundWorker behind a progress form. RollbackCompleted is raised on each of
' these outcomes; the progress form is closed on success but left open to show an error.
Imports Unique.DTO.Table.VendorInvoiceImportFile
Imports Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic
Imports System.ComponentModel
Imports Unique.Utilities

Namespace VendorMediaUICode
Public Class RollbackFile
    Public Event RollbackCompleted(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Exists only while a rollback runs in the background.
    ''' </summary>
    Private m_frmProgress As FrmCoreProgressNotification

    ''' <summary>
    ''' Early exits pass False because no progress form has been created yet. After an error the
    ''' form is kept so its error display stays visible.
    ''' </summary>
    Private Sub OnRollbackCompleted(closeProgressForm As Boolean)
        If closeProgressForm AndAlso m_frmProgress IsNot Nothing Then
            m_frmProgress.EndProgress()
            ObjectHelper.DisposeExistingObject(m_frmProgress)
            m_frmProgress = Nothing
        End If
        RaiseEvent RollbackCompleted(Me, EventArgs.Empty)
    End Sub

    Public Sub RollBackSingleFile(drFile As DataRow)
        Dim importTransferManager = New ImportFileTransferManager
        Dim lstFiles As List(Of DTOBasic) = importTransferManager.TransferFileDataRowToDTOList(drFile)
        RollbackFromDTOList(lstFiles)
    End Sub

    Public Sub RollBackAllFiles(dtFiles As DataTable)
        Dim importTransferManager = New ImportFileTransferManager
        Dim lstFiles As List(Of DTOBasic) = importTransferManager.TransferFilesTableToDTOList(dtFiles)
        Dim lstFilteredFiles As List(Of DTOBasic) = importTransferManager.FilterRemoveFilesNotStarted(lstFiles)
        RollbackFromDTOList(lstFilteredFiles)
    End Sub

    Private Sub RollbackFromDTOList(lstFiles As List(Of DTOBasic))
        ' This check also ensures the worker's call to First has an item to return.
        If Not lstFiles.Any Then
            DisplayMessage.Show("No files to rollback.  Nothing to do.")
            OnRollbackCompleted(False)
            Exit Sub
        End If

        Dim dr As DialogResult = DisplayMessage.Show("Are you sure that you want to perform a rollback of all imported data?",
                                                     "Rollback confirmation",
                                                     MessageBoxButtons.YesNo,
                                                     MessageBoxIcon.Question)
        If dr <> DialogResult.Yes Then
            OnRollbackCompleted(False)
            Exit Sub
        End If

        m_frmProgress = New FrmCoreProgressNotification
        m_frmProgress.ShowProgress("Rolling back file upload and import ...")
        Dim worker As New BackgroundWorker
        AddHandler worker.DoWork, AddressOf RollbackFromDTOList_DoWork
        AddHandler worker.RunWorkerCompleted, AddressOf RollbackFromDTOList_RunWorkerCompleted

        ' The list is handed over as the worker argument, so DoWork reads no fields of this class.
        worker.RunWorkerAsync(lstFiles)
    End Sub

    Private Sub RollbackFromDTOList_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim lstFiles As List(Of DTOBasic) = DirectCast(e.Argument, List(Of DTOBasic))
        Dim ms As New ModelState("VendorInvoiceImportFile.DELETE.Rollback")
        ms.HashTable("DTOList") = lstFiles
        ' If the delete throws, the JSON cleanup below is skipped and the exception reaches
        ' RunWorkerCompleted as e.Error.
        WinController.TransferControlNoUI(ms)

        ' JSON records are removed using the invoice of the first file in the list.
        Dim vendorInvoiceGUID = lstFiles.First.VendorInvoiceGUID
        CoreClientUploadManager.DeleteRelatedJSONrecords_ByInvoice(vendorInvoiceGUID)
    End Sub

    ''' <summary>
    ''' BackgroundWorker raises this on the context that started it, so the progress form can be
    ''' used here when the rollback began on the UI thread.
    ''' </summary>
    Private Sub RollbackFromDTOList_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim exceptionOccured As Boolean = e.Error IsNot Nothing
        If exceptionOccured Then
            m_frmProgress.ShowError(e.Error)
        End If
        OnRollbackCompleted(Not exceptionOccured)
        ' The worker is disposed only after the completion event has been raised.
        Dim worker As BackgroundWorker = DirectCast(sender, BackgroundWorker)
        worker.Dispose()
    End Sub
End Class
End Namespace
