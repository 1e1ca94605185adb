' Uploads local import files to the server in chunks, one asynchronous request at a time, and
' keeps the pending queue in a per-user JSON file so an upload can resume after a restart. One
' shared instance holds the queue, the progress form and the pause and cancel flags, and the
' public shared entry points create or reload it. ResumeUpload picks the next file and sends one
' chunk. AfterUploadChunk records how far the file got, saves the queue and calls ResumeUpload
' again, so the chain runs until the queue is empty, a chunk fails, or the user pauses or cancels.
' Each step changes the file and invoice status through FileUpdate, and RefreshForm tells the
' registered helpers when a chain ends.
Imports Infragistics.Win
Imports Microsoft.SqlServer.MessageBox
Imports System.IO
Imports CAIRS.ControlUtilities.Storage
Imports CAIRS.ControlUtilities.StoragePublic
Imports Unique.CoreBase
Imports EventLogWriter = Unique.CoreBase.EventLogWriter
Imports Unique.DTO.Table.VendorInvoiceImportFile
Imports Unique.CAIRS.Common
Imports Unique.Framework.SystemSetting
Imports Unique.Meta
Imports Unique.UICommon
Imports Unique.UICommon.HTMLInstructions.ActionObject
Imports Unique.DAORights.DAOLongRunProcessing.LongRunStateDelegate
Imports Unique.Utilities
Imports CAIRS.VendorMediaUICode
Imports CAIRS.UICore
Imports Infragistics.Win.UltraWinGrid

Public Class CoreClientUploadManager
    Const mc_SoftwareTitle As String = "CairsUI"
    ''' <summary>
    ''' True when the queue was reloaded from the JSON file. It makes ResumeUpload_CheckCompletion
    ''' process every unpaused file across invoices instead of only the current invoice, and it
    ''' changes the pause button caption.
    ''' </summary>
    Shared m_OnStartUp As Boolean

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates the shared instance if needed, so m_ListManager is never Nothing after this call,
    ''' then reports whether a chunk chain is running.
    ''' </summary>
    Public Shared Function GetUploadInProgress() As Boolean
        If m_ListManager Is Nothing Then
            m_ListManager = New CoreClientUploadManager()
        End If
        Return m_ListManager.IsUploadInProgress()
    End Function

    Private Function IsUploadInProgress() As Boolean
        Return m_UploadInProgress
    End Function

    ''' <summary>
    ''' Builds the path of UploadFiles.JSON inside the personal storage folder. The
    ''' PersonalStorageFile is used only to read that folder and is disposed at once. The manager is
    ''' returned even when the file does not exist, so callers check FileExists first.
    ''' </summary>
    Private Shared Function GetJSONData() As StorageManager
        Dim StorageFilePath As String
        Using storageFile = New PersonalStorageFile()
            StorageFilePath = storageFile.filePath
        End Using

        StorageFilePath &= "\UploadFiles.JSON"
        Dim storageManager = New StorageManager(StorageFilePath)

        Return storageManager
    End Function

    ''' <summary>
    ''' Clears the pause flag on every queued file of the invoice. If a chain is running it edits
    ''' the live list, otherwise it reloads the JSON queue as the shared instance. Either way it
    ''' saves, but it does not start an upload itself.
    ''' </summary>
    Public Shared Sub UpdateJSONUnpause(VendorInvoiceGUID As Guid)

        Dim storageManager = GetJSONData()
        If storageManager.FileExists() Then
            Try
                If GetUploadInProgress() Then
                    For Each item As FileElements In m_ListManager.ListOfUploadFiles
                        If item.InvoiceGUID = VendorInvoiceGUID Then item.IsPaused = False
                    Next
                    SaveUploadFilesState()
                    Exit Sub
                End If
                ' Reset before the reload so that a missing or empty list does not leave startup
                ' mode from an earlier load. It is set True again only when entries were found.
                m_OnStartUp = False
                Dim UploadList As CoreClientUploadManager = storageManager.DeserializeFromJSONFile(Of CoreClientUploadManager)()
                ' The null-conditional chain treats a file with no list, or an empty list, as
                ' nothing to do and leaves the shared instance untouched.
                If UploadList?.ListOfUploadFiles?.Any() Then
                    m_OnStartUp = True
                    m_ListManager = UploadList
                    For Each item As FileElements In m_ListManager.ListOfUploadFiles
                        If item.InvoiceGUID = VendorInvoiceGUID Then
                            item.IsPaused = False
                        End If
                    Next
                    SaveUploadFilesState()
                End If
            Catch ex As Exception
                If Main.DebugMode Then
                    DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "Error while loading file upload list")
                End If
            End Try
        End If
    End Sub

    Public Shared Sub ResumeUploadAtStartupIfNeeded(Optional vendorHelper As UploadFilesFromInvoice = Nothing)

        ' A chain with a chunk in flight keeps the shared instance; the helper hears when it ends.
        If GetUploadInProgress() AndAlso Not m_ListManager.m_IsPaused Then
            If vendorHelper IsNot Nothing Then
                If m_ListManager.m_vendorHelperLst Is Nothing Then m_ListManager.m_vendorHelperLst = New List(Of UploadFilesFromInvoice)()
                m_ListManager.m_vendorHelperLst.Add(vendorHelper)
            End If
            Exit Sub
        End If

        ' When the chain is paused or idle, the persisted queue replaces the shared instance and
        ' the upload restarts in startup mode. The helper is registered by ResumeUpload.
        Dim storageManager = GetJSONData()
        If storageManager.FileExists() Then
            Try
                Dim UploadList As CoreClientUploadManager = storageManager.DeserializeFromJSONFile(Of CoreClientUploadManager)()
                If UploadList?.ListOfUploadFiles?.Any() Then
                    m_OnStartUp = True
                    m_ListManager = UploadList
                    m_ListManager.ResumeUpload(vendorHelper)
                End If
            Catch ex As Exception
                If Main.DebugMode Then
                    DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "Error while loading file upload list")
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes every queued entry of the record's invoice, not only this one file, from the JSON
    ''' file. Distinct only drops repeated references, because FileElements does not override
    ''' equality.
    ''' </summary>
    Public Shared Sub DeleteRelatedJSONrecords_ByRecord(fileInfo As DTOBasic)
        Dim storageManager = GetJSONData()
        Dim vendorInvoiceGUID As Guid = fileInfo.VendorInvoiceGUID
        If storageManager.FileExists() Then
            Try
                Dim UploadList As CoreClientUploadManager = storageManager.DeserializeFromJSONFile(Of CoreClientUploadManager)()
                If UploadList?.ListOfUploadFiles?.Any() Then
                    Dim newUploadList = UploadList.ListOfUploadFiles.Where(Function(file) Not file.InvoiceGUID = vendorInvoiceGUID).Distinct().ToList()
                    ' The filtered list is stored on the shared instance, not on the deserialized
                    ' copy, so m_ListManager must already exist. It does when this is reached from
                    ' RemoveCanceledData.
                    m_ListManager.ListOfUploadFiles = newUploadList
                    storageManager.SerializeToJSONFile(m_ListManager)
                End If
                ' This write also runs when the loaded list was missing or empty, which overwrites
                ' the file with whatever the shared instance holds.
                storageManager.SerializeToJSONFile(m_ListManager)
            Catch ex As Exception
                If Main.DebugMode Then
                    DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "Error while deleting records from upload list")
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same filter as DeleteRelatedJSONrecords_ByRecord, but this one writes only when the loaded
    ''' list had entries.
    ''' </summary>
    Public Shared Sub DeleteRelatedJSONrecords_ByInvoice(vendorInvoiceGUID As Guid)
        Dim storageManager = GetJSONData()
        If storageManager.FileExists() Then
            Try
                Dim UploadList As CoreClientUploadManager = storageManager.DeserializeFromJSONFile(Of CoreClientUploadManager)()
                If UploadList?.ListOfUploadFiles?.Any() Then
                    Dim newUploadList = UploadList.ListOfUploadFiles.Where(Function(file) file.InvoiceGUID <> vendorInvoiceGUID).Distinct().ToList()
                    m_ListManager.ListOfUploadFiles = newUploadList
                    storageManager.SerializeToJSONFile(m_ListManager)
                End If
            Catch ex As Exception
                If Main.DebugMode Then
                    DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "Error while deleting records from upload list")
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A Nothing form counts as disposed, through GetValueOrDefault(True). Click handlers are
    ''' attached only to a newly created form, so an existing form never gets a second handler.
    ''' </summary>
    Private Sub CreateFormIfMissing()
        If (m_FrmStatus?.IsDisposed).GetValueOrDefault(True) Then
            m_FrmStatus = Nothing
        End If
        ' Clearing the last error here means CancelUpload's error branch applies only to a failure
        ' in the current run.
        m_Exception = Nothing
        If m_FrmStatus Is Nothing Then
            m_FrmStatus = New FrmUploadProgress()
            m_FrmStatus.Show()
            AddHandler m_FrmStatus.btnPauseUpload.Click, AddressOf PauseUpload
            AddHandler m_FrmStatus.btnCancelUpload.Click, AddressOf CancelUpload
        Else
            If Not m_FrmStatus.Visible Then
                m_FrmStatus.Show()
                m_FrmStatus.BringToFront()
            End If
        End If
    End Sub

    ''' <summary>
    ''' One step of the chain. It clears the pause and cancel flags, shows the form and registers
    ''' the helper. It then either finishes (empty queue) or sends one chunk of the next file
    ''' asynchronously, with AfterUploadChunk as the callback. It is called by AfterUploadChunk
    ''' after each chunk, by PauseUpload on resume, by AddFileToUpload when idle, and at startup.
    ''' </summary>
    Private Sub ResumeUpload(Optional vendorHelper As UploadFilesFromInvoice = Nothing)
        m_IsPaused = False
        m_IsCancelled = False
        Call CreateFormIfMissing()
        If (m_vendorHelperLst Is Nothing) Then
            m_vendorHelperLst = New List(Of UploadFilesFromInvoice)()
        End If
        If vendorHelper IsNot Nothing Then
            m_vendorHelperLst.Add(vendorHelper)
        End If

        ' ListOfUploadFiles must be non-null here. It is set by deserialization or by
        ' AddFileToUpload.
        If Not ListOfUploadFiles.Any() Then
            UpdateCompletedProgress("Completed", "All files uploaded", "File upload complete")

            'Call CESProcess to process file upload
            Dim SingleCESMonitor As New SingleServiceMonitor()
            ' Server-side processing starts only when the whole queue is empty, not each time one
            ' invoice finishes.
            SingleCESMonitor.StartAndMonitorCESProcess("VendorInvoiceImportFile.UPDATE.ManageImportCESProcess", "Import Vendor Media Files")
            RefreshForm()
            Exit Sub
        End If

        ' Nothing means no eligible file is left, so the chain ends and the helpers are notified.
        Dim file As FileElements = ResumeUpload_CheckCompletion()
        If file Is Nothing Then
            RefreshForm()
            Exit Sub
        End If

        ' Set before sending so that AfterUploadChunk updates the form and continues the chain.
        m_UploadInProgress = True

        Dim modelUpload As ModelState = New ModelState("VendorInvoiceImportFile.INSERT.TransferFile")
        ' The size is read from disk again for every chunk and sent along, so the callback can
        ' compute the percentage and detect completion.
        Dim currentFileSize As Long = GetSizeOfFile(file.FilePath, file.FileName)
        modelUpload.HashTable.Item("UpdateKeys_UpdateFileSize") = currentFileSize

        'This code puts the file in chunks and adds them to the database as a byte array.
        DownloadUpload_GetFileChunk(modelUpload, file.FilePath, file.FileName, file.PositionInFile, currentFileSize)

        modelUpload.HashTable.Item("UpdateKeys_UpdateFileName") = file.FileName
        modelUpload.HashTable.Item("RelatedRecordGUID") = file.ImportFileGUID
        ' The callback gets this same ModelState back. It reads the keys set here, plus DTOSingle
        ' and the other results the transfer adds.
        TransferControlAsync(modelUpload, AddressOf AfterUploadChunk)
    End Sub

    ''' <summary>
    ''' Builds the working list. In startup mode it takes every unpaused file, otherwise every file
    ''' of m_InvoiceGUID, paused or not. It returns the first file that exists on disk. A missing
    ''' file is reported and dropped from the working list only, so it stays in ListOfUploadFiles
    ''' and in the JSON file. Index 0 is always checked because failures are removed. Example: with
    ''' three entries of which the first two are missing, the first two passes remove index 0 and
    ''' the third pass returns the third file. If every file is missing it returns Nothing with no
    ''' completion text.
    ''' </summary>
    Private Function ResumeUpload_CheckCompletion() As FileElements
        Dim StatusCaption As String
        Dim StatusMessage As String

        If m_OnStartUp Then
            StatusCaption = "Completed with Paused files"
            StatusMessage = "Non paused files uploaded, paused files must be resumed from vendor invoice"
            m_listOfUploadFilesToProcess = ListOfUploadFiles.Where(Function(file) Not file.IsPaused).Distinct().ToList()
        Else
            StatusCaption = "Completed for this Invoice"
            StatusMessage = "All files for current invoice uploaded"
            m_listOfUploadFilesToProcess = ListOfUploadFiles.Where(Function(file) file.InvoiceGUID = m_InvoiceGUID).Distinct().ToList()
        End If

        If Not m_listOfUploadFilesToProcess.Any() Then
            UpdateCompletedProgress(StatusCaption, StatusMessage, "File upload complete")
            Return Nothing
        End If
        For i As Integer = 0 To m_listOfUploadFilesToProcess.Count - 1
            'get the top file in the list.
            Dim fileItem As FileElements = m_listOfUploadFilesToProcess(0)
            Dim filePathAndName As String = FileHelperFunctions.CombinePathAndFileName(fileItem.FilePath, fileItem.FileName)
            If File.Exists(filePathAndName) Then
                Return m_listOfUploadFilesToProcess.First()
            Else
                m_FrmStatus.ShowError(New FileNotFoundException("File not found.  Could not find file, " & filePathAndName))
                m_listOfUploadFilesToProcess.RemoveAt(0)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Ends the chain on the form: clears the in-progress flag, shows the final text, logs it, then
    ''' blocks the calling thread for three seconds so the text can be read before the form is
    ''' destroyed.
    ''' </summary>
    Private Sub UpdateCompletedProgress(caption As String, label As String, message As String)
        m_UploadInProgress = False
        m_FrmStatus.UploadProgressText(caption, label)
        EventLogWriter.WriteToEventLog(message, EventLogEntryType.Information)
        Threading.Thread.Sleep(3000)
        ObjectHelper.DestroyObject(m_FrmStatus)
    End Sub

    ''' <summary>
    ''' Callback for each chunk. It stops if the record is gone, turns Not_Started into Uploading on
    ''' the first chunk, and stops with Failed on an error. Otherwise it shows progress, handles a
    ''' cancel request, then either finishes the file or stores its new position, saves the queue,
    ''' and either continues the chain or marks the invoice paused.
    ''' </summary>
    Private Sub AfterUploadChunk(sender As Object, modelUpload As ModelState)
        Try
            Dim fileInfo As DTOBasic = modelUpload.HashTable.Item("DTOSingle")

            If fileInfo Is Nothing Then
                EventLogWriter.WriteToEventLog("Invoice tied to file not found, upload was cancelled", EventLogEntryType.Information)
                Threading.Thread.Sleep(2000)
                ObjectHelper.DestroyObject(m_FrmStatus)
                Exit Sub
            End If

            'get the number of lines only if the first upload process is selected
            Dim numberOfImports As Integer = ConvHelper.TryInteger(modelUpload.HashTable.Item("NumberOfImported"), 0)
            Dim invoiceNumber As String = StringManip.ObjectToCStr(modelUpload.HashTable.Item("InvoiceNumber"))

            'update status of the file only on the first upload chunk of a new file
            If fileInfo.Status = Status.Not_Started Then
                Call CAIRS.VendorMediaUICode.FileUpdate.DoUpdateWithNewStatus(fileInfo, Status.Uploading)
            End If

            ' The position is not advanced or saved on failure, so the JSON file still points at
            ' the start of the failed chunk and a later resume sends that chunk again.
            If modelUpload.Exception IsNot Nothing Then
                EventLogWriter.WriteToEventLog("File upload failed " & modelUpload.Exception.Message, EventLogEntryType.Error)
                If m_UploadInProgress Then
                    m_FrmStatus.ShowError(modelUpload.Exception)
                End If
                ' Kept so that the Cancel/Exit button shows this error instead of cancelling.
                m_Exception = modelUpload.Exception
                m_UploadInProgress = False
                If fileInfo IsNot Nothing Then
                    Call CAIRS.VendorMediaUICode.FileUpdate.DoUpdateWithNewStatus(fileInfo, Status.Failed)
                End If
                Exit Sub
            End If

            Dim startByte As Long = CLng(modelUpload.HashTable.Item("UpdateKeys_UpdateNextStartByte"))
            Dim fileSize As Long = CLng(modelUpload.HashTable.Item("UpdateKeys_UpdateFileSize"))
            ' Example: a 1,000,000-byte file with next start byte 250,000 shows "25%". A zero-byte
            ' file shows 100.
            Dim percentBar As String = If(fileSize = 0, 100, CInt(startByte / fileSize * 100)) & "%"

            If m_UploadInProgress Then
                m_FrmStatus.UploadProgressText(invoiceNumber & ": Upload Status (" & percentBar & ")", fileInfo.FileName & vbCrLf & vbCrLf & percentBar & " Complete")
            End If

            ' Cancellation takes effect only here, after the chunk in flight has returned, because
            ' CancelUpload just sets the flag. The server's partial data and the invoice's queue
            ' entries are removed, and the invoice becomes Upload_Cancelled.
            If m_IsCancelled Then
                RemoveCanceledData(fileInfo)
                EventLogWriter.WriteToEventLog("File upload was cancelled", EventLogEntryType.Information)
                Threading.Thread.Sleep(2000)
                ObjectHelper.DestroyObject(m_FrmStatus)
                CAIRS.VendorMediaUICode.FileUpdate.DoUpdateInProcessing(fileInfo.VendorInvoiceGUID, Status.Upload_Cancelled)
                RefreshForm()
                Exit Sub
            End If

            ' The file is done when the reported end byte equals the size. Example: size 10 and
            ' block 4 give chunks ending at 4, 8 and 10, and 10/10 = 1.
            If fileSize = 0 OrElse (startByte / fileSize) = 1 Then

                ' Walks backwards so that RemoveAt does not shift entries that have not been
                ' checked yet. Entries match on file name and import GUID.
                For i As Integer = ListOfUploadFiles.Count - 1 To 0 Step -1
                    If fileInfo.FileName = ListOfUploadFiles.Item(i).FileName AndAlso fileInfo.GUID = ListOfUploadFiles.Item(i).ImportFileGUID Then ListOfUploadFiles.RemoveAt(i)
                Next
                If m_UploadInProgress Then
                    m_FrmStatus.UploadProgressText(invoiceNumber & ": Upload Complete", fileInfo.FileName & vbCrLf & vbCrLf & percentBar & " Upload Complete")
                End If

                fileInfo.MutualImportPath = CStr(modelUpload.HashTable.Item("UpdateKeys_UpdateFileLocation"))
                fileInfo.RecordUploadCount = numberOfImports
                fileInfo.UploadedImportFile = True
                Call CAIRS.VendorMediaUICode.FileUpdate.DoUpdateWithNewStatus(fileInfo, Status.Ready_For_CES_Process)

                'remove progress bar if exists from matching file
                For i As Integer = ListOfUploadFiles.Count - 1 To 0 Step -1

                    If ListOfUploadFiles.Item(i).FileExistsOnServer _
                        AndAlso fileInfo.FileName = ListOfUploadFiles.Item(i).FileName _
                        AndAlso fileInfo.VendorInvoiceGUID = ListOfUploadFiles.Item(i).InvoiceGUID Then

                        Dim modelList As New ModelState("VendorInvoiceImportFile.LIST.CheckFileToUpload")
                        modelList.HashTable.Item("UpdateKeys_UpdateFileName") = ListOfUploadFiles.Item(i).FileName
                        modelList.HashTable("RelatedRecordGUID") = ListOfUploadFiles.Item(i).ImportFileGUID

                        Call TransferControl(modelList)

                        Dim fileExistsAlready As Boolean = CBool(modelList.HashTable("FileExists"))
                        If fileExistsAlready Then

                            ListOfUploadFiles.RemoveAt(i)
                            fileInfo = CType(modelList.HashTable("DTOSingle"), DTOBasic)
                            ' The location comes from the upload that just finished, not from the
                            ' check query.
                            fileInfo.MutualImportPath = CStr(modelUpload.HashTable.Item("UpdateKeys_UpdateFileLocation"))
                            fileInfo.RecordUploadCount = CInt(modelList.HashTable.Item("NumberOfImported"))
                            fileInfo.UploadedImportFile = True
                            Call CAIRS.VendorMediaUICode.FileUpdate.DoUpdateWithNewStatus(fileInfo, Status.Ready_For_CES_Process)

                        End If

                    End If

                Next

            Else
                'upload didn't complete yet.
                Dim file As FileElements = m_listOfUploadFilesToProcess.First()
                ' The first entry of the working list is the file in flight, as chosen by
                ' ResumeUpload_CheckCompletion. Storing the end byte lets a restart continue from
                ' here. Example: pausing after the chunk ending at 4096 saves PositionInFile 4096.
                file.PositionInFile = CLng(modelUpload.HashTable.Item("UpdateKeys_UpdateNextStartByte"))
                ' Copies the pause flag onto every working entry so the pause is stored in the
                ' JSON file. A restart in startup mode then skips these entries until
                ' UpdateJSONUnpause clears them.
                If (file.IsPaused <> m_IsPaused) Then
                    For Each itemFromList In m_listOfUploadFilesToProcess
                        itemFromList.IsPaused = m_IsPaused
                    Next
                End If
            End If

            ' Saved after every chunk, so a restart loses at most the chunk that was in flight.
            SaveUploadFilesState()

            ' The chain continues only while unpaused and still in progress, since failure and
            ' cancel clear m_UploadInProgress. A record still marked Upload_Paused is first put
            ' back to Not_Started for the invoice, then set to Uploading.
            If Not m_IsPaused Then
                If fileInfo.Status = Status.Upload_Paused Then
                    Call CAIRS.VendorMediaUICode.FileUpdate.DoUpdateInProcessing(fileInfo.VendorInvoiceGUID, Status.Not_Started)
                    Call CAIRS.VendorMediaUICode.FileUpdate.DoUpdateWithNewStatus(fileInfo, Status.Uploading)
                End If
                If m_UploadInProgress Then
                    Call ResumeUpload()
                End If
            Else
                'last file was paused
                Call CAIRS.VendorMediaUICode.FileUpdate.DoUpdateInProcessing(fileInfo.VendorInvoiceGUID, Status.Upload_Paused)

                If m_UploadInProgress Then
                    ' PauseUpload disabled this button, and it is enabled again only now that the
                    ' chunk has landed. This stops Resume from starting a second chain while a
                    ' chunk is in flight.
                    m_FrmStatus.btnPauseUpload.Enabled = True
                End If
            End If

        Catch ex As Exception
            ' Any exception ends the chain here and is shown to the user.
            DisplayMessage.ShowErrorForm(Nothing, New ApplicationException("An error occurred during the file upload process.", ex), ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Asks the server to discard partial data asynchronously. Without waiting for that, it removes
    ''' the invoice's entries from the shared queue and the JSON file.
    ''' </summary>
    Private Sub RemoveCanceledData(fileInfo As DTOBasic)
        Dim modelUpload As ModelState = New ModelState("VendorInvoiceImportFile.INSERT.CancelFileUpload")
        modelUpload.HashTable.Item("DTOSingle") = fileInfo
        TransferControlAsync(modelUpload, AddressOf RemoveCanceledDataComplete)
        DeleteRelatedJSONrecords_ByRecord(fileInfo)
    End Sub

    ''' <summary>
    ''' Only failures are reported, and only in debug mode.
    ''' </summary>
    Private Sub RemoveCanceledDataComplete(sender As Object, e As ModelState)
        If e.Exception Is Nothing Then Exit Sub 'do nothing.
        If Not Main.DebugMode Then Exit Sub

        DisplayMessage.ShowErrorForm(Nothing, New Exception("Failed to clear server-side temp files from cancelled upload.", e.Exception), ExceptionMessageBoxSymbol.Error, "")
    End Sub

    ''' <summary>
    ''' Toggles pause. Pausing only sets the flag, so the chunk in flight completes and
    ''' AfterUploadChunk stops the chain. Resuming restarts it through ResumeUpload.
    ''' </summary>
    Public Sub PauseUpload(ByVal sender As Object, ByVal e As EventArgs)

        If m_IsPaused Then
            m_IsPaused = False
            m_FrmStatus.btnPauseUpload.Text = "&Pause Upload"
            m_FrmStatus.btnCancelUpload.Text = "&Cancel Upload"
            ResumeUpload()
        Else
            m_IsPaused = True
            If m_OnStartUp Then
                m_FrmStatus.btnPauseUpload.Text = "&Resume Next Upload"
            Else
                m_FrmStatus.btnPauseUpload.Text = "&Resume Upload"
            End If
            m_FrmStatus.btnPauseUpload.Enabled = False
            m_FrmStatus.btnCancelUpload.Text = "&Exit Upload"
        End If

    End Sub

    ''' <summary>
    ''' After a failure it shows the error and closes the form. While paused it closes the form and
    ''' leaves the queue in the JSON file for a later resume. While running it requests
    ''' cancellation, which AfterUploadChunk performs after the current chunk. Clearing
    ''' m_UploadInProgress also stops that callback from updating the form or continuing the chain.
    ''' </summary>
    Public Sub CancelUpload(ByVal sender As Object, ByVal e As EventArgs)

        If m_Exception IsNot Nothing Then
            m_FrmStatus.DisplayError(m_Exception)
            ObjectHelper.DestroyObject(m_FrmStatus)
            RefreshForm()
        Else
            If m_IsPaused Then
                ObjectHelper.DestroyObject(m_FrmStatus)
                RefreshForm()
            Else
                m_FrmStatus.UploadProgressText("Cancelling upload", "Canceling the software upload...")
                m_FrmStatus.btnCancelUpload.Enabled = False
                m_FrmStatus.btnPauseUpload.Enabled = False
                m_IsCancelled = True
            End If
        End If

        m_UploadInProgress = False
        ' Sets the invoice to Guid.Empty, so no invoice is current until the next AddFileToUpload
        ' while idle.
        m_InvoiceGUID = Nothing
    End Sub

    ''' <summary>
    ''' Pending files across all invoices, in the order they were added. Entries leave only when
    ''' finished, skipped as already on the server, or deleted by invoice.
    ''' </summary>
    Public Property ListOfUploadFiles() As List(Of FileElements)

    ''' <summary>
    ''' Writes the whole shared instance, not just the list. Errors are swallowed unless debug mode
    ''' is on.
    ''' </summary>
    Private Shared Sub SaveUploadFilesState()
        Dim storageManager = GetJSONData()

        Try
            storageManager.SerializeToJSONFile(m_ListManager)
        Catch ex As Exception
            If Main.DebugMode Then
                DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "Error while saving upload list")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Public entry point for adding a file. The shared instance is created on first use.
    ''' </summary>
    Public Shared Sub UploadFileInfo(FileInfo As DTOBasic, vendorHelper As UploadFilesFromInvoice)
        If m_ListManager Is Nothing Then
            m_ListManager = New CoreClientUploadManager()
        End If

        m_ListManager.AddFileToUpload(FileInfo, vendorHelper)
    End Sub

    ''' <summary>
    ''' Marks the record Not_Started, registers the helper, appends a queue entry at position 0 and
    ''' saves, then starts the chain if idle. The invoice is captured only when idle, so files for
    ''' another invoice added during a run wait in the queue, because the running chain sends only
    ''' files of m_InvoiceGUID.
    ''' </summary>
    Private Sub AddFileToUpload(fileInfo As DTOBasic, vendorHelper As UploadFilesFromInvoice)

        If Not IsUploadInProgress() Then
            m_InvoiceGUID = fileInfo.VendorInvoiceGUID
        End If
        Call CAIRS.VendorMediaUICode.FileUpdate.DoUpdateWithNewStatus(fileInfo, Status.Not_Started)
        m_OnStartUp = False
        If (m_vendorHelperLst Is Nothing) Then
            m_vendorHelperLst = New List(Of UploadFilesFromInvoice)()
        End If
        m_vendorHelperLst.Add(vendorHelper)
        Dim file As FileElements = New FileElements()
        file.InvoiceGUID = fileInfo.VendorInvoiceGUID
        file.FileName = fileInfo.FileName
        file.FilePath = fileInfo.LocalFilePath
        file.ImportFileGUID = fileInfo.GUID

        ' This method is only called on the shared instance, so both branches read the same
        ' property, and the list is created when it is Nothing.
        If ListOfUploadFiles Is Nothing Then
            If m_ListManager.ListOfUploadFiles Is Nothing Then
                ListOfUploadFiles = New List(Of FileElements)()
            Else
                ListOfUploadFiles = m_ListManager.ListOfUploadFiles
            End If
        End If

        Dim fileExistsAlready As Boolean = False
        ' A file with the same invoice and name already queued is flagged FileExistsOnServer.
        ' AfterUploadChunk checks it against the server once an upload of that name finishes.
        Dim existingFile As List(Of FileElements) = ListOfUploadFiles.Where(Function(row) row.InvoiceGUID = fileInfo.VendorInvoiceGUID And
                                                                        row.FileName = fileInfo.FileName).Distinct().ToList()
        If existingFile.Any() Then fileExistsAlready = True

        If fileExistsAlready Then
            file.FileExistsOnServer = True
        Else
            file.FileExistsOnServer = False
        End If

        file.PositionInFile = 0
        file.IsPaused = False

        ListOfUploadFiles.Add(file)
        m_ListManager.ListOfUploadFiles = ListOfUploadFiles
        SaveUploadFilesState()

        If m_UploadInProgress = True Then

        Else
            ResumeUpload()
        End If


    End Sub

    ''' <summary>
    ''' Synchronous server query asking whether the file is already stored. The ByRef values are
    ''' filled from the response, and an absent value converts to 0 or an empty string.
    ''' </summary>
    Public Shared Function AddFileToUpload_CheckExisting(frm As FrmVendorInvoiceDetail, fileInfo As DTOBasic, ByRef mutualImportPath As String, ByRef lineCount As Integer, ByRef fileByteSize As Long) As Boolean
        Dim modelCheckList As New ModelState("VendorInvoiceImportFile.LIST.CheckFileToUpload")
        modelCheckList.HashTable.Item("UpdateKeys_UpdateFileName") = fileInfo.FileName
        modelCheckList.HashTable("RelatedRecordGUID") = fileInfo.GUID
        Call TransferControl(modelCheckList)

        mutualImportPath = CStr(modelCheckList.HashTable.Item("UpdateKeys_UpdateFileLocation"))
        lineCount = CInt(modelCheckList.HashTable.Item("NumberOfImported"))
        fileByteSize = CLng(modelCheckList.HashTable.Item("FileSize"))
        Return CBool(modelCheckList.HashTable.Item("FileExists"))

    End Function

    ''' <summary>
    ''' positionInFile is the count of bytes already sent, 0 for a new file. The range read runs
    ''' from positionInFile+1 to the lesser of positionInFile plus the block size and the file size.
    ''' Example: block 4096 and size 10000 give ranges 1-4096, 4097-8192 and 8193-10000. The
    ''' StartByte key sent is positionInFile, and NextStartByte is the range end, which
    ''' AfterUploadChunk compares with the size.
    ''' </summary>
    Private Sub DownloadUpload_GetFileChunk(modelUpload As ModelState, filePath As String, fileName As String, positionInFile As Long, currentFileSize As Long)

        Dim filePathAndName As String = FileHelperFunctions.CombinePathAndFileName(filePath, fileName)

        Dim nextStartByte As Long = 0
        nextStartByte = positionInFile + 1

        Dim numberOfBytes As Integer = LoadSetting.UploadFileBlockSize()

        Dim nextEndByte As Long = nextStartByte + numberOfBytes - 1
        If nextEndByte > currentFileSize Then
            nextEndByte = currentFileSize
        End If

        Dim uploadBytes As Byte() = FileHelperFunctions.GetBytesFromFile(filePathAndName, nextStartByte, nextEndByte)

        modelUpload.HashTable.Item("UpdateKeys_UpdateBytes") = uploadBytes
        modelUpload.HashTable.Item("UpdateKeys_UpdateStartByte") = nextStartByte - 1
        modelUpload.HashTable.Item("UpdateKeys_UpdateNextStartByte") = nextEndByte
    End Sub

    Private Function GetSizeOfFile(updatePath As String, installFile As String) As Long

        Return FileHelperFunctions.GetSizeOfFile(updatePath, installFile)

    End Function

    ''' <summary>
    ''' Notifies each registered helper once, then drops the list so a later chain end does not
    ''' notify them again.
    ''' </summary>
    Public Sub RefreshForm()

        If (m_vendorHelperLst IsNot Nothing) AndAlso (m_vendorHelperLst.Count > 0) Then
            For Each item As UploadFilesFromInvoice In m_vendorHelperLst
                item.UploadComplete()
            Next
            m_vendorHelperLst = Nothing
        End If

    End Sub

    ''' <summary>
    ''' One persisted queue entry. PositionInFile is the number of bytes already sent, and
    ''' FileExistsOnServer marks a name queued twice for one invoice.
    ''' </summary>
    Public Class FileElements
        Public Property InvoiceGUID As Guid
        Public Property FileName As String
        Public Property PositionInFile As Long
        Public Property FilePath As String
        Public Property ImportFileGUID As Guid
        Public Property IsPaused As Boolean
        Public Property FileExistsOnServer As Boolean

    End Class

    ''' <summary>
    ''' The single shared instance that every shared entry point acts on. Reloading from JSON
    ''' replaces it.
    ''' </summary>
    Private Shared m_ListManager As CoreClientUploadManager
    ''' <summary>
    ''' True while a chunk chain is running. Cleared on completion, failure and cancel.
    ''' </summary>
    Private m_UploadInProgress As Boolean
    ''' <summary>
    ''' Set by the pause button and read by AfterUploadChunk after each chunk.
    ''' </summary>
    Private m_IsPaused As Boolean
    Private m_IsCancelled As Boolean
    ''' <summary>
    ''' The invoice whose files a chain sends when not in startup mode.
    ''' </summary>
    Private m_InvoiceGUID As Guid
    ''' <summary>
    ''' The last chunk failure, which CancelUpload shows instead of cancelling.
    ''' </summary>
    Private m_Exception As Exception
    Private m_FrmStatus As FrmUploadProgress
    ''' <summary>
    ''' Helpers told by RefreshForm that a chain has ended.
    ''' </summary>
    Private m_vendorHelperLst As List(Of CAIRS.VendorMediaUICode.UploadFilesFromInvoice)
    ''' <summary>
    ''' Files selected for the current chain. Its first element is the file whose chunk is in
    ''' flight.
    ''' </summary>
    Private m_listOfUploadFilesToProcess As List(Of FileElements)

End Class
