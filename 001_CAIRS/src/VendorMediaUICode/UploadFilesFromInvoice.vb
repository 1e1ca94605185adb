' Uploads an invoice's vendor media import files to the server, by one of two paths.
' UploadFilesFromInvoiceAsync reads each local file on a BackgroundWorker and inserts its lines as
' raw data rows in batches of mc_SendRowCount. A progress form shows status and can cancel through
' the IsCancelled flag, which the UI thread and the worker both use. When the rows are in, a
' monitored server process imports them, and a second process may follow for the templates that
' were used. UploadRawFilesFromInvoice instead asks CoreClientUploadManager to move whole files,
' first asking the user what to do when the file is already on the server.
Imports System.ComponentModel
Imports System.IO
Imports CAIRS.CoreClientUploadManager
Imports UniqueWPFToolKit.GenericProgress
Imports MivaVik
Imports Unique.CUtil
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.Utilities.Search
Imports CAIRS.UICore
Imports Unique.DataFile.XLSX.Reader
Imports Unique.CoreBase.Root.Interfaces
Imports Microsoft.SqlServer.MessageBox

Namespace VendorMediaUICode
Public Class UploadFilesFromInvoice
    Public Event UploadFilesCompleted(ByVal sender As Object, ByVal e As EventArgs)
    Public Event UploadFilesNotCompleted(ByVal sender As Object, ByVal e As EventArgs)
    Private m_invoiceGuid As Guid
    ''' <summary>
    ''' Created just before the worker starts and torn down in OnUploadFilesCompleted(True);
    ''' ProgressChanged and RunWorkerCompleted both rely on it still being set.
    ''' </summary>
    Private m_frmProgress As FrmCoreProgressNotification
    ''' <summary>
    ''' Collects the template GUID of each file the worker handles; the HashSet drops duplicates, so
    ''' files sharing a template add one search term later in CheckForCallRecordTemplateAsync.
    ''' </summary>
    Private ReadOnly HsTemplateGuid As New HashSet(Of Guid)

    ''' <summary>
    ''' Callers pass False to leave the progress form open, such as after a worker error so the
    ''' error shown on it stays visible. UploadFilesCompleted is raised in both cases.
    ''' </summary>
    Private Sub OnUploadFilesCompleted(ByVal closeProgressForm As Boolean)
        If closeProgressForm AndAlso (m_frmProgress IsNot Nothing) Then
            m_frmProgress.EndProgress()
            ObjectHelper.DisposeExistingObject(m_frmProgress)
            m_frmProgress = Nothing
        End If
        RaiseEvent UploadFilesCompleted(Me, EventArgs.Empty)
    End Sub

    Public Function UploadInProgress() As Boolean
        Return GetUploadInProgress()
    End Function

    ''' <summary>
    ''' Only Not_Started files are considered. The first of them decides the path: a "From Database"
    ''' entry is marked ready at once; otherwise every file is checked, and only if all pass does a
    ''' worker start with the list. The method returns as soon as the worker is started.
    ''' </summary>
    Public Sub UploadFilesFromInvoiceAsync(ByVal dtFiles As DataTable)
        Dim transferManager As New ImportFileTransferManager
        Dim lstVendorInvoiceImportFiles As List(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic) = transferManager.TransferFilesTableToDTOList(dtFiles)
        Dim lstFilesNotProcessed = From file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic In lstVendorInvoiceImportFiles _
        Where file.Status = Unique.DTO.Table.VendorInvoiceImportFile.Status.Not_Started _
       Select file

        If lstFilesNotProcessed.Count = 0 Then
            System.Windows.Forms.MessageBox.Show(mc_MessageNoFilesReady)
            ' UploadFilesNotCompleted is raised only here in this path; the other early exits
            ' below raise UploadFilesCompleted.
            RaiseEvent UploadFilesNotCompleted(Me, EventArgs.Empty)
            Return
        End If

        ' A failed check still raises UploadFilesCompleted through OnUploadFilesCompleted, even
        ' though nothing was uploaded.
        If ShouldStartUpload(lstFilesNotProcessed) = False Then
            OnUploadFilesCompleted(True)
            Return
        End If

        ' Only the first pending file is tested. When it is the "From Database" marker, only that
        ' file is changed and the rest of the list is left as it is.
        If lstFilesNotProcessed(0).LocalFilePath.ToString = "From Database" Then
            Try 'if manage import is clicked, import the first file from database
                ' Clearing the template GUID before the status update means this file is saved
                ' with no template relation.
                lstFilesNotProcessed(0).VendorMediaImportTemplateGUID = Nothing
                FileUpdate.DoUpdateWithNewStatus(lstFilesNotProcessed(0), Unique.DTO.Table.VendorInvoiceImportFile.Status.Ready_For_CES_Process)
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
            Finally
                ' Sits in Finally so the completed event fires whether or not the status update
                ' threw.
                OnUploadFilesCompleted(True)
            End Try
            Exit Sub
        End If

        ' Reset before the form can raise RequestCancel, so a cancel left over from an earlier run
        ' on this instance does not stop this one.
        Me.IsCancelled = False
        m_frmProgress = New FrmCoreProgressNotification
        AddHandler m_frmProgress.RequestCancel, AddressOf UploadFilesFromInvoiceAsync_RequestCancel
        m_frmProgress.ShowProgress("Initializing upload process ...", True)


        Dim iworker As New BackgroundWorker
        iworker.WorkerReportsProgress = True
        iworker.WorkerSupportsCancellation = True
        AddHandler iworker.DoWork, AddressOf UploadFilesFromInvoiceAsync_DoWork
        AddHandler iworker.ProgressChanged, AddressOf UploadFilesFromInvoiceAsync_ProgressChanged
        AddHandler iworker.RunWorkerCompleted, AddressOf UploadFilesFromInvoiceAsync_RunWorkerCompleted

        ' The list goes to DoWork through e.Argument; status changes and the HashSet are updated
        ' from the worker thread from here on.
        iworker.RunWorkerAsync(lstFilesNotProcessed)
    End Sub

    ''' <summary>
    ''' Files are checked in order and the first failure shows its message and stops the check. A
    ''' "From Database" entry returns True at once, so files after it are not checked. An empty list
    ''' returns True.
    ''' </summary>
    Private Function ShouldStartUpload(ByVal lstFiles As IEnumerable(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic)) As Boolean
        For Each file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic In lstFiles
            If file.LocalFilePath.ToString = "From Database" Then
                Return True
            ElseIf file.VendorMediaImportTemplateGUID.GetValueOrDefault = Guid.Empty Then
                DisplayMessage.Show("One or more files selected is not related to an import template.  Before uploading files, all files must be related to a template.", _
                       "No template selected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            ElseIf FileExists(file) = False Then
                DisplayMessage.Show("The file, " & file.FileName & " does not exist on the local machine.  The upload cannot be started if the file cannot be found.  If the file was selected from a different computer, that computer should be used to do the upload.", _
                       "File Not Found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        Next

        Return True
    End Function

    Private Function FullPathAndFileName(ByVal file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic) As String
        Return Path.Combine(file.LocalFilePath, file.FileName)
    End Function

    Private Function FileExists(ByVal file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic) As Boolean
        Return System.IO.File.Exists(FullPathAndFileName(file))
    End Function

    ''' <summary>
    ''' The count is taken before the loop so the label reads like "Processing file, 2 of 5". The
    ''' counter goes up before the cancel check, so a cancel stops before that file is touched. An
    ''' exception from any file ends the loop and reaches RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub UploadFilesFromInvoiceAsync_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim lstVendorInvoiceImportFiles As IEnumerable(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic) = CType(e.Argument, IEnumerable(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic))
        Dim iworker As BackgroundWorker = CType(sender, BackgroundWorker)
        Dim totalCount As Integer = lstVendorInvoiceImportFiles.Count
        Dim filesProcessed As Integer = 0
        For Each file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic In lstVendorInvoiceImportFiles
            filesProcessed += 1
            If IsCancelled = True Then
                Exit Sub
            End If
            Dim progressLabel As String = "Processing file, " & filesProcessed.ToString & " of " & totalCount.ToString
            ProcessSingleFile(file, iworker, progressLabel)
            ' Added after the file is processed, including a file whose upload was cancelled
            ' mid-way and reset to Not_Started.
            HsTemplateGuid.Add(file.VendorMediaImportTemplateGUID.GetValueOrDefault)
        Next
    End Sub

    ''' <summary>
    ''' Moves the file's status through Loading_Template and Uploading, then to
    ''' Ready_For_CES_Process, or back to Not_Started when the row upload reports a cancel. If
    ''' anything throws, the file keeps the last status written.
    ''' </summary>
    Private Sub ProcessSingleFile(ByVal file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic, ByVal worker As BackgroundWorker, ByVal progressLabel As String)

        ' The progress percentage is always 0; only the label in UserState is used by the progress
        ' handler.
        worker.ReportProgress(0, progressLabel)

        ' Resetting the count matters because the row readers use it as the running row number for
        ' each raw row.
        file.RecordUploadCount = 0
        file.ImportDate = Date.Now

        FileUpdate.DoUpdateWithNewStatus(file, Unique.DTO.Table.VendorInvoiceImportFile.Status.Loading_Template)

        Dim objArgs As New ProcessFileArgs
        objArgs.File = file

        objArgs.Template = LoadTemplateForFile(file)

        FileUpdate.DoUpdateWithNewStatus(file, Unique.DTO.Table.VendorInvoiceImportFile.Status.Uploading)

        If ProcessSingleFile_UploadRawRows(objArgs, worker, progressLabel) = True Then
            FileUpdate.DoUpdateWithNewStatus(file, Unique.DTO.Table.VendorInvoiceImportFile.Status.Ready_For_CES_Process)
        Else
            FileUpdate.DoUpdateWithNewStatus(file, Unique.DTO.Table.VendorInvoiceImportFile.Status.Not_Started)
        End If
    End Sub

    ''' <summary>
    ''' Reads the template through a SELECT model state keyed by the file's template GUID and
    ''' returns the first row. It throws ApplicationException when no row comes back. The template
    ''' GUID must have a value, because .Value is read directly.
    ''' </summary>
    Private Function LoadTemplateForFile(ByVal file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic) As Unique.DTO.Table.VendorMediaImportTemplate.DTOBasic
        Dim ms As New ModelState("VendorMediaImportTemplate.SELECT")
        ms.SecurityActionKey = "VendorInvoice.SELECT"
        ms.HashTable("GUID") = file.VendorMediaImportTemplateGUID.Value
        TransferControlNoUI(ms)
        Dim ds As DataSet = CType(ms.HashTable("DataSet"), DataSet)
        Dim invoiceFileTransfer As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.VendorMediaImportTemplate.DTOBasic)
        Dim lstVendorMediaImportTemplate As List(Of Unique.DTO.Table.VendorMediaImportTemplate.DTOBasic) =
            invoiceFileTransfer.TransferFromDataSet(ds)

        If lstVendorMediaImportTemplate.Any = False Then
            Throw New ApplicationException("Template not found for file, " & file.FileName)
        End If
        Return lstVendorMediaImportTemplate.First
    End Function

    ''' <summary>
    ''' Only the XLSX media type goes through the spreadsheet reader; every other media type is read
    ''' as plain text lines.
    ''' </summary>
    Private Function ProcessSingleFile_UploadRawRows(ByVal objArgs As ProcessFileArgs, _
                        ByVal worker As BackgroundWorker, ByVal progressLabel As String) As Boolean
        If objArgs.Template.MediaType = _
            Unique.DTO.Table.VendorMediaImportTemplate.MediaType.XLSX Then
            Return ProcessSingleFile_UploadRawRows_XLSX(objArgs, worker, progressLabel)
        Else
            Return ProcessSingleFile_UploadRawRows_Other(objArgs, worker, progressLabel)
        End If
    End Function

    ''' <summary>
    ''' Rows are buffered and inserted every mc_SendRowCount rows, with one more insert for any
    ''' remainder. For example, 2,500 rows give inserts at row counts 1000 and 2000 and a final
    ''' insert of 500 after the loop, with progress labels ending in 1000, 2000 and 2500. Cancel is
    ''' checked only at each full batch, so rows already sent stay inserted and False is returned.
    ''' </summary>
    Private Function ProcessSingleFile_UploadRawRows_XLSX(ByVal objArgs As ProcessFileArgs, _
            ByVal worker As BackgroundWorker, ByVal progressLabel As String) As Boolean
        Dim lstRawRowDTO As New List(Of Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic)

        Dim lineCount As Integer = 0
        Using estreader As XLSXReader = New XLSXReader(FullPathAndFileName(objArgs.File))
            ' SheetNumber from the template picks which worksheet is read.
            estreader.Open(objArgs.Template.SheetNumber)
            While estreader.NextRow()
                Dim lineout As String = estreader.ReadRow()
                ' Reading stops at the first empty row as well as at the end of the sheet; rows
                ' after an empty one are not uploaded.
                If String.IsNullOrEmpty(lineout) Then Exit While

                lineCount += 1

                ' Incremented before the row is built, so CreateRawDataImportRow stores 1-based
                ' row numbers.
                objArgs.File.RecordUploadCount += 1

                lstRawRowDTO.Add(CreateRawDataImportRow(objArgs.File, lineout))

                If lineCount = mc_SendRowCount Then
                    If Me.IsCancelled = True Then
                        Return False
                    End If
                    lineCount = 0
                    worker.ReportProgress(0, progressLabel & " - Uploading row " & objArgs.File.RecordUploadCount.Value.ToString)
                    'send to db here
                    InsertRawDataRows(lstRawRowDTO)
                    ' A new list is made rather than cleared, because the previous list was handed
                    ' to the insert call.
                    lstRawRowDTO = New List(Of Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic)
                End If
            End While
        End Using
        ' lineCount holds only the rows since the last full batch, so this sends the leftover
        ' rows; it is 0 when the total is an exact multiple of the batch size.
        If lineCount > 0 Then
            worker.ReportProgress(0, progressLabel & " - Uploading row " & objArgs.File.RecordUploadCount.Value.ToString)
            'send to db here
            InsertRawDataRows(lstRawRowDTO)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Same batching, cancel and remainder rules as the XLSX reader, with each text line of the
    ''' file as one raw row. A blank line ends the read just as the end of the file does.
    ''' </summary>
    Private Function ProcessSingleFile_UploadRawRows_Other(ByVal objArgs As ProcessFileArgs, _
           ByVal worker As BackgroundWorker, ByVal progressLabel As String) As Boolean
        Dim lstRawRowDTO As New List(Of Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic)

        Dim lineCount As Integer = 0
        Using sr As StreamReader = New StreamReader(FullPathAndFileName(objArgs.File))
            While True
                Dim lineout As String = sr.ReadLine
                If String.IsNullOrEmpty(lineout) Then Exit While

                lineCount += 1

                objArgs.File.RecordUploadCount += 1

                lstRawRowDTO.Add(CreateRawDataImportRow(objArgs.File, lineout))

                If lineCount = mc_SendRowCount Then
                    If Me.IsCancelled = True Then
                        Return False
                    End If
                    lineCount = 0
                    worker.ReportProgress(0, progressLabel & " - Uploading row " & objArgs.File.RecordUploadCount.Value.ToString)
                    'send to db here
                    InsertRawDataRows(lstRawRowDTO)
                    lstRawRowDTO = New List(Of Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic)
                End If
            End While
        End Using
        If lineCount > 0 Then
            worker.ReportProgress(0, progressLabel & " - Uploading row " & objArgs.File.RecordUploadCount.Value.ToString)
            'send to db here
            InsertRawDataRows(lstRawRowDTO)
        End If
        Return True
    End Function


    ''' <summary>
    ''' Links the row to its file by GUID and takes the file's current RecordUploadCount as the row
    ''' number. ProcessStatus starts at 0 and the raw line is stored unparsed.
    ''' </summary>
    Private Function CreateRawDataImportRow(ByVal file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic, ByVal rawLine As String) As Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic
        Dim rawDTO As New Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic
        rawDTO.GUID = Guid.NewGuid
        rawDTO.VendorInvoiceImportFileGUID = file.GUID
        rawDTO.ProcessStatus = 0
        rawDTO.RowNumber = file.RecordUploadCount.Value
        rawDTO.RowData = rawLine
        Return rawDTO
    End Function

    ''' <summary>
    ''' The whole batch goes in one INSERT model state under the "DTOList" key.
    ''' </summary>
    Private Sub InsertRawDataRows(ByVal lstRows As List(Of Unique.DTO.Table.VendorInvoiceImportFileRawDataRow.DTOBasic))
        Dim ms As New ModelState("VendorInvoiceImportFileRawDataRow.INSERT")
        ms.HashTable("DTOList") = lstRows
        TransferControlNoUI(ms)
    End Sub

#Region "Async: Upload Files From Invoice"
    ''' <summary>
    ''' BackgroundWorker raises this on the thread that started it when that thread has a
    ''' synchronization context, such as a UI thread, so the form can be updated here.
    ''' </summary>
    Private Sub UploadFilesFromInvoiceAsync_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs)
        m_frmProgress.ShowProgress(e.UserState.ToString, True)
    End Sub

    ''' <summary>
    ''' On error the form shows it and stays open. The completed event fires in every case. The
    ''' server import is started only when there was no error and no cancel.
    ''' </summary>
    Private Sub UploadFilesFromInvoiceAsync_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim errorOccurred As Boolean = Not e.Error Is Nothing
        If errorOccurred = True Then
            m_frmProgress.ShowError(e.Error, Nothing)
        End If

        OnUploadFilesCompleted(Not errorOccurred)

        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)
        worker.Dispose()
        ' A cancel ends the run here, so neither the import process nor the call-record check
        ' starts.
        If Me.IsCancelled = True Then
            Exit Sub
        End If
        If errorOccurred = False Then
            ' Import completion continues in OnMonitoringComplete, which raises
            ' UploadFilesCompleted a second time.
            Dim monitor As New SingleServiceMonitor
            AddHandler monitor.MonitoringComplete, AddressOf OnMonitoringComplete
            monitor.StartAndMonitorCESProcess("VendorInvoiceImportFile.UPDATE.ManageImportCESProcess", "Import Vendor Media Files")
        End If
    End Sub
    Private m_isCancelled As Boolean
    ''' <summary>
    ''' Written by the UI thread through RequestCancel and read by the worker. The memory barriers
    ''' keep the write from being delayed, and the read from being served from a stale value, across
    ''' the two threads.
    ''' </summary>
    Private Property IsCancelled() As Boolean
        Get
            Dim result As Boolean = Me.m_isCancelled
            System.Threading.Thread.MemoryBarrier()
            Return result
        End Get
        Set(value As Boolean)
            System.Threading.Thread.MemoryBarrier()
            Me.m_isCancelled = value
        End Set
    End Property

    Private Sub UploadFilesFromInvoiceAsync_RequestCancel(sender As Object, e As EventArgs)
        Me.IsCancelled = True
    End Sub

    ''' <summary>
    ''' Passes False because RunWorkerCompleted has already handled the progress form; only the
    ''' event is raised again.
    ''' </summary>
    Private Sub OnMonitoringComplete(sender As Object, e As MonitoringCompleteEventArgs)
        OnUploadFilesCompleted(False)
        CheckForCallRecordTemplateAsync()
    End Sub
    ''' <summary>
    ''' Searches for templates among those collected whose Import_Type equals byte 0. The query is
    ''' (GUID = g1 OR GUID = g2 ...) AND Import_Type = 0. It returns early when no GUIDs were
    ''' collected, so no search runs.
    ''' </summary>
    Private Sub CheckForCallRecordTemplateAsync()
        If Not HsTemplateGuid.Any Then Exit Sub
        Dim ms As New ModelState("VendorMediaImportTemplate.LIST")
        Dim sgMain As New Group(SearchOperator.And)
        Dim sgTemplates As New Group(SearchOperator.Or)
        For Each templateGuid As Guid In HsTemplateGuid
            sgTemplates.AddItemToSearch(New Item("GUID", "=", templateGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
        Next
        sgMain.AddGroupToSearch(sgTemplates)
        sgMain.AddItemToSearch(New Item(Schema.VendorMediaImportTemplate.Fields.Import_Type.ToString, "=", CByte(0), DbType.Byte, "", SimpleSqlFunctionType.None))
        ms.HashTable("SearchController_SearchGroup") = sgMain
        TransferControlAsync(ms, AddressOf CheckForCallRecordTemplateAsyncCompleted)
    End Sub
    ''' <summary>
    ''' A failed search is counted as a match, so the call record update still starts when the check
    ''' itself errors; otherwise it starts only when the DataSet has rows.
    ''' </summary>
    Private Sub CheckForCallRecordTemplateAsyncCompleted(sender As Object, p_modelState As ModelState)
        Dim hasCallTemplate As Boolean
        If p_modelState.Exception IsNot Nothing Then
            hasCallTemplate = True
        Else
            Dim dsData As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
            hasCallTemplate = ADOMod.IsDatasetWithRows(dsData)
        End If
        If hasCallTemplate Then
            StartCallRecordUpdateProcess()
        End If
    End Sub
    ''' <summary>
    ''' Nothing handles this monitor's completion, so no event is raised when the call record
    ''' process finishes.
    ''' </summary>
    Private Sub StartCallRecordUpdateProcess()
        Dim monitor As New SingleServiceMonitor
        monitor.StartAndMonitorCESProcess("VendorInvoiceImportFile.UPDATE.ManageCallUpdateCESProcess", "Update Call Record Account Information")
    End Sub
#End Region

    ''' <summary>
    ''' Rows per insert call and also how often a cancel is noticed during a file.
    ''' </summary>
    Private Const mc_SendRowCount As Integer = 1000
    Private Const mc_MessageNoFilesReady As String = "There are no files that are ready to import.  Please roll back any failed imports, and attach any additional files if needed."

    ''' <summary>
    ''' Friend so other classes in the assembly can raise UploadFilesCompleted on this instance.
    ''' </summary>
    Friend Sub UploadComplete()
        RaiseEvent UploadFilesCompleted(Me, EventArgs.Empty)
    End Sub

#Region "Upload Raw File Data (XLSX)"

#Region "New/Revised Version"
    ''' <summary>
    ''' Takes files that are Not_Started or Upload_Paused, with duplicates removed by Distinct. When
    ''' the first one is the "From Database" marker, only that file is marked ready, the completed
    ''' event fires and the import process starts right away. Otherwise the files go to the per-file
    ''' prompts and upload in UploadRawFilesFromInvoice_DoWork.
    ''' </summary>
    Public Sub UploadRawFilesFromInvoice(frm As FrmVendorInvoiceDetail, ByVal dtFiles As DataTable)
        Dim transferManager As New ImportFileTransferManager
        Dim lstVendorInvoiceImportFiles As List(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic) = transferManager.TransferFilesTableToDTOList(dtFiles)
        Dim lstNotStarted As List(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic) = (From file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic In lstVendorInvoiceImportFiles _
            Where file.Status = Unique.DTO.Table.VendorInvoiceImportFile.Status.Not_Started OrElse _
            file.Status = Unique.DTO.Table.VendorInvoiceImportFile.Status.Upload_Paused _
           Select file).Distinct.ToList

        If lstNotStarted.Count = 0 Then
            System.Windows.Forms.MessageBox.Show(mc_MessageNoFilesReady)
            RaiseEvent UploadFilesNotCompleted(Me, EventArgs.Empty)
            Return
        End If

        If lstNotStarted(0).LocalFilePath.ToString = "From Database" Then
            'if manage import is clicked, import the first file from database
            lstNotStarted(0).VendorMediaImportTemplateGUID = Nothing
            FileUpdate.DoUpdateWithNewStatus(lstNotStarted(0), Unique.DTO.Table.VendorInvoiceImportFile.Status.Ready_For_CES_Process)
            RaiseEvent UploadFilesCompleted(Me, EventArgs.Empty)
            Dim monitor As New SingleServiceMonitor
            monitor.StartAndMonitorCESProcess("VendorInvoiceImportFile.UPDATE.ManageImportCESProcess", "Import Vendor Media Files")
            Exit Sub
        End If

        UploadRawFilesFromInvoice_DoWork(frm, lstNotStarted)
    End Sub
    ''' <summary>
    ''' Runs in two passes. The first pass asks the upload manager whether each file is already on
    ''' the server and, for each new file name, asks the user what to do. The second pass acts on
    ''' each answer. Paused files are not re-uploaded here; they are unpaused and may be resumed
    ''' instead.
    ''' </summary>
    Private Sub UploadRawFilesFromInvoice_DoWork(frm As FrmVendorInvoiceDetail, ByVal lstNotStarted As List(Of Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic))
        Dim lstFiles As New List(Of FilesToProcess)
        Dim processFile As FilesToProcess
        Dim mutualImportPath As String = ""
        Dim lineCount As Integer = 0
        Dim fileSize As Long = 0
        Dim fileList As New List(Of String)

        Dim paused As Boolean
        Dim invoiceGuid As Guid

        For Each file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic In lstNotStarted
            processFile = New FilesToProcess
            If file.Status = Unique.DTO.Table.VendorInvoiceImportFile.Status.Upload_Paused Then
                paused = True
                ' When several paused files are present, the GUID of the last one is kept and used
                ' for the unpause below.
                invoiceGuid = file.VendorInvoiceGUID
            Else
                ' The call is given lineCount and fileSize, whose values are then stored on the
                ' entry. lineCount is set back to 0 after each file so one file's count does not
                ' carry into the next.
                processFile.FileExists = CoreClientUploadManager.AddFileToUpload_CheckExisting(frm, file, processFile.MutualImportPath, lineCount, fileSize)
                processFile.FileInfo = file
                processFile.LineCount = lineCount
                processFile.FileSize = fileSize
                ' A repeated file name reuses the first entry's answer without asking again. If
                ' the first was to upload or override, the repeat gets "Update based on first
                ' file", which also uploads. For example, a.csv listed twice after choosing
                ' "Override file on Server" uploads both entries. "Exit Upload" or "Use existing
                ' file on Server" is copied as is.
                If fileList.Contains(file.FileName) Then
                    For Each ff As FilesToProcess In lstFiles
                        If ff.FileInfo.FileName = file.FileName Then
                            If ff.UserResponse = "Override file on Server" OrElse ff.UserResponse = "Upload file first time" Then
                                processFile.UserResponse = "Update based on first file"
                            Else
                                processFile.UserResponse = ff.UserResponse
                            End If
                            Exit For
                        End If
                    Next
                Else
                    If processFile.FileExists Then
                        Using frmOs As New FrmOptionSet
                            frmOs.Text = file.FileName & ", file (" & processFile.FileSize & " bytes) to import already exists on server for this invoice."
                            ' The returned text is matched against these exact strings in the
                            ' Select Case below, so any change to an option's wording must be made
                            ' in both places.
                            processFile.UserResponse = frmOs.ShowSelectOption(frm, _
                                New String() {"Exit Upload",
                                       "Use existing file on Server",
                                       "Override file on Server"})
                        End Using
                    Else
                        processFile.UserResponse = "Upload file first time"
                    End If
                    fileList.Add(file.FileName)
                End If
                lstFiles.Add(processFile)
                lineCount = 0
            End If
        Next

        If paused Then
            ' Sets the invoice's files in processing back to Not_Started before the upload
            ' manager's JSON record is unpaused.
            FileUpdate.DoUpdateInProcessing(invoiceGuid, Unique.DTO.Table.VendorInvoiceImportFile.Status.Not_Started)
            CoreClientUploadManager.UpdateJSONUnpause(invoiceGuid)
        End If

        If lstFiles.Count = 0 Then
            If paused = True Then
                ' With only paused files and nothing new, the earlier upload is resumed through
                ' the upload manager.
                CoreClientUploadManager.ResumeUploadAtStartupIfNeeded(Me)
            End If
            Return
        End If

        Dim started As Boolean
        Dim abandoned As Boolean
        For Each file As FilesToProcess In lstFiles
            Select Case file.UserResponse
                ' These answers hand the file to UploadRawFilesFromInvoice_ProcessFile; they do
                ' not set started, so this method does not start the import process for them.
                Case "Upload file first time", "Override file on Server", "Update based on first file"
                    UploadRawFilesFromInvoice_ProcessFile(file.FileInfo)
                Case "Use existing file on Server"
                    UpdateInvoiceFileNoUpload(file.FileInfo, file.MutualImportPath, file.LineCount)
                    started = True
                ' Reached by "Exit Upload" and by any answer not listed above; the file is reset
                ' to Not_Started and UploadFilesNotCompleted fires after the loop.
                Case Else
                    FileUpdate.DoUpdateWithNewStatus(file.FileInfo, Unique.DTO.Table.VendorInvoiceImportFile.Status.Not_Started)
                    abandoned = True
            End Select
        Next
        ' Both events can fire in one run when some files reused the server copy and others were
        ' abandoned.
        If started Then
            RaiseEvent UploadFilesCompleted(Me, EventArgs.Empty)
            Dim monitor As New SingleServiceMonitor
            monitor.StartAndMonitorCESProcess("VendorInvoiceImportFile.UPDATE.ManageImportCESProcess", "Import Vendor Media Files")
        End If
        If abandoned Then
            RaiseEvent UploadFilesNotCompleted(Me, EventArgs.Empty)
        End If

    End Sub

    ''' <summary>
    ''' Marks the file as already uploaded, with the server path and line count from the existence
    ''' check. When the "Share Files through Database Transfer" setting is on, an async INSERT is
    ''' sent with no completion callback. Otherwise the file is marked Ready_For_CES_Process
    ''' directly.
    ''' </summary>
    Private Shared Sub UpdateInvoiceFileNoUpload(fileInfo As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic, ByVal mutualImportPath As String, ByVal lineCount As Integer)
        fileInfo.ImportDate = Now
        fileInfo.MutualImportPath = mutualImportPath
        fileInfo.RecordUploadCount = lineCount
        fileInfo.UploadedImportFile = True
        If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Share Files through Database Transfer", False) Then
            Dim cbAsyncCompleted As TransferControlAsyncCompleted = Nothing
            Dim ms As New ModelState("VendorInvoiceImportFile.INSERT.TransferExistingFile")
            ms.HashTable("Data") = fileInfo
            TransferControlAsync(ms, cbAsyncCompleted)
        Else
            FileUpdate.DoUpdateWithNewStatus(fileInfo, Unique.DTO.Table.VendorInvoiceImportFile.Status.Ready_For_CES_Process)
        End If
    End Sub

    ''' <summary>
    ''' Carries a file and its loaded template to the row-upload methods.
    ''' </summary>
    Private Class ProcessFileArgs
        Public File As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic
        Public Template As Unique.DTO.Table.VendorMediaImportTemplate.DTOBasic
    End Class
    ''' <summary>
    ''' One entry per file from the first pass of UploadRawFilesFromInvoice_DoWork, holding the
    ''' existence check results and the user's answer for the second pass.
    ''' </summary>
    Private Class FilesToProcess
        Public Property FileInfo As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic
        Public Property FileExists As Boolean
        Public Property MutualImportPath As String
        Public Property LineCount As Integer
        Public Property UserResponse As String
        Public Property FileSize As Long
    End Class
#End Region

#Region "From Invoice"
    ''' <summary>
    ''' LoadTemplateForFile throws when no template is found. That call is outside the Try in
    ''' ProcessSingleFile_CountRawRows_UploadFile, so such an exception leaves this method and ends
    ''' the caller's loop.
    ''' </summary>
    Private Sub UploadRawFilesFromInvoice_ProcessFile(ByVal file As Unique.DTO.Table.VendorInvoiceImportFile.DTOBasic)
        file.RecordUploadCount = 0
        file.ImportDate = Date.Now
        FileUpdate.DoUpdateWithNewStatus(file, Unique.DTO.Table.VendorInvoiceImportFile.Status.Loading_Template)
        Dim objArgs As New ProcessFileArgs
        objArgs.File = file

        objArgs.Template = LoadTemplateForFile(file)

        ProcessSingleFile_CountRawRows_UploadFile(objArgs)

    End Sub
    ''' <summary>
    ''' Upload errors are wrapped in UniqueException and shown as a warning, not rethrown, so the
    ''' caller goes on to the next file. Me is passed to the upload manager as the owner of this
    ''' upload.
    ''' </summary>
    Private Sub ProcessSingleFile_CountRawRows_UploadFile(ByVal objArgs As ProcessFileArgs)
        Try
            CoreClientUploadManager.UploadFileInfo(objArgs.File, Me)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, New UniqueException("An error occurred while trying to upload file to server", ex), ExceptionMessageBoxSymbol.Warning, "")
        End Try
        Return
    End Sub

#End Region

#End Region
End Class
End Namespace
