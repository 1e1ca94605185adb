' A WinForms dialog downloads archived call-record files for each day in a chosen date range into
' a folder, optionally unzipping them. The Download click checks the input, copies the form's
' settings into fields and starts a BackgroundWorker. DoWork runs one request per day in parallel
' through WinController and a ModelState, writes each returned file under the target folder or its
' zip subfolder, and queues the dates that had no archive. Progress events add entries to the log,
' and the completion handler lists the missing dates and sets the final status.
Imports Unique.Utilities
Imports System.Text
Imports System.IO
Imports Unique.Framework.CallRecord
Imports System.Threading.Tasks
Imports System.Collections.Concurrent
Imports System.IO.Compression

Public Class FrmDownloadAutoArchive

    ''' <summary>
    ''' The date range, folder and checkbox choices are copied from the controls before the worker
    ''' starts, so the parallel loop reads these fields rather than the controls.
    ''' </summary>
    Private m_FromDate As Date
    Private m_ToDate As Date
    Private m_folderPath As String
    Private m_ExtractZip As Boolean
    Private m_DeleteZip As Boolean
    ''' <summary>
    ''' Recreated on each run and filled from several loop threads at once. RunWorkerCompleted reads
    ''' it afterwards.
    ''' </summary>
    Private m_missingArchiveDates As ConcurrentQueue(Of Date)
    ''' <summary>
    ''' Lets the completion handler keep the "download cancelled." status instead of overwriting it
    ''' with "download completed."
    ''' </summary>
    Private m_isCancelled As Boolean

    Public Property FolderPath() As String
        Get
            Return m_folderPath
        End Get
        Set(ByVal value As String)
            m_folderPath = value
            ' Clears the cached zip path so that ZipFolderPath is rebuilt from the new folder on
            ' its next read.
            m_zipPath = Nothing
        End Set
    End Property

    Private m_zipPath As String = Nothing
    Private ReadOnly Property ZipFolderPath() As String
        Get
            If m_zipPath Is Nothing Then
                ' For example, a FolderPath of "C:\out" gives "C:\out\zip".
                m_zipPath = FolderPath & "\zip"
            End If
            Return m_zipPath
        End Get
    End Property

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        If toDate.Checked AndAlso (fromDate.Value.Date > toDate.Value.Date) Then
            DisplayMessage.ShowMessage("Invalid To Date")
            Return
        End If

        Dim path As String = txtFolderPath.Text
        If Not Directory.Exists(path) Then
            DisplayMessage.ShowMessage("Invalid folder")
            Return
        End If

        ' A trailing backslash is dropped so that ZipFolderPath does not get a doubled separator,
        ' except on a drive root, where the bare drive letter would mean that drive's current directory.
        If path.EndsWith("\") AndAlso path <> System.IO.Path.GetPathRoot(path) Then
            txtFolderPath.Text = path.Remove(path.LastIndexOf("\"))
        End If

        m_FromDate = fromDate.Value
        ' When the To date is unchecked, the range is a single day.
        m_ToDate = If(toDate.Checked, toDate.Value, m_FromDate)
        m_ExtractZip = chkExtractArchive.Checked
        m_DeleteZip = chkDeleteZipFile.Checked
        Me.FolderPath = txtFolderPath.Text
        ' The zip folder is created on every run, even when no zip archives come back.
        If Not Directory.Exists(ZipFolderPath) Then Directory.CreateDirectory(ZipFolderPath)

        ToolStripProgressBar1.Visible = True
        ToolStripProgressBar1.Value = 0
        btnDownload.Enabled = False
        txtLog.Text = ""
        btnCancel.Visible = True
        SetStatus("downloading...")

        ' Reset before the worker starts so that an earlier cancel does not suppress this run's
        ' completion status.
        m_isCancelled = False
        bgwDownload.RunWorkerAsync()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If bgwDownload.IsBusy Then
            ' CancelAsync only sets CancellationPending. The loop checks it at the start of each
            ' day, so days already in progress still finish.
            bgwDownload.CancelAsync()
            m_isCancelled = True
            SetStatus("download cancelled.")
        End If
    End Sub

    Private Sub bgwDownload_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwDownload.DoWork
        ' The times of day are ignored. For example, the 1st to the 3rd gives 2 + 1 = 3
        ' iterations, with d running from 0 to 2.
        Dim daySpan As Integer = 1 + (Me.m_ToDate.Date - Me.m_FromDate.Date).Days
        Dim downloadCount As Integer = 0

        Dim locker As Object = New Object

        m_missingArchiveDates = New ConcurrentQueue(Of Date)
        Parallel.For(0, daySpan, Sub(d, state)
                                     If bgwDownload.CancellationPending Then
                                         state.Stop()
                                         Return
                                     End If

                                     ' Each day gets its own ModelState. The date goes in under
                                     ' "FromDate", and the result is read back from "ReturnValue"
                                     ' after TransferControl.
                                     Dim model As New ModelState("CallRecordArchive.LIST.DownloadAutoArchive")
                                     Dim date1 As Date = Me.m_FromDate.AddDays(d)
                                     model.HashTable.Item("FromDate") = date1
                                     WinController.TransferControl(model)
                                     Dim returnValue As CallRecordArchiveData = model.GetValueFromHash(Of CallRecordArchiveData)("ReturnValue")
                                     Dim progressText As String
                                     SyncLock locker
                                         ' Days with no archive are counted too, so the percentage
                                         ' measures days processed and not files written.
                                         downloadCount += 1
                                     End SyncLock

                                     If returnValue.IsFound Then
                                         If returnValue.IsZip Then
                                             ' ResolveInFolder throws if the returned file name
                                             ' would land outside the zip folder.
                                             Dim zipFilePath As String = ResolveInFolder(ZipFolderPath, returnValue.FileName)
                                             File.WriteAllBytes(zipFilePath, returnValue.FileData)

                                             If Me.m_ExtractZip Then
                                                 ' ExtractToDirectory throws if an extracted file
                                                 ' already exists. Any exception in the loop reaches
                                                 ' RunWorkerCompleted as e.Error.
                                                 ZipFile.ExtractToDirectory(zipFilePath, Me.FolderPath)
                                                 If Me.m_DeleteZip Then
                                                     File.Delete(zipFilePath)
                                                 End If
                                             End If

                                             progressText = "Downloaded " & returnValue.FileName
                                         Else
                                             File.WriteAllBytes(ResolveInFolder(FolderPath, returnValue.FileName), returnValue.FileData)
                                             progressText = "Downloaded " & returnValue.FileName
                                         End If

                                         SyncLock locker
                                             ' The calls are serialized under the lock. For
                                             ' example, 3 of 4 days gives CInt(75.0) = 75.
                                             bgwDownload.ReportProgress(CInt(100 * downloadCount / daySpan), progressText)
                                         End SyncLock
                                     Else
                                         ' Missing days are not sent through progress. They appear
                                         ' only in the summary after the run.
                                         Me.m_missingArchiveDates.Enqueue(date1)
                                     End If
                                 End Sub)
        ' Directory.Delete without the recursive flag only succeeds when the folder is empty,
        ' which relies on every zip having been deleted above.
        If Me.m_ExtractZip AndAlso Me.m_DeleteZip AndAlso Directory.Exists(ZipFolderPath) Then
            Directory.Delete(ZipFolderPath)
        End If
    End Sub

    Private Sub bgwDownload_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwDownload.ProgressChanged
        ' Runs on the UI thread, so it can update the progress bar and log directly.
        ToolStripProgressBar1.Value = e.ProgressPercentage
        Dim progressText As String = CStr(e.UserState)
        AddLog(progressText)
    End Sub

    Private Sub AddLog(ByVal msg As String)
        ' Each entry begins on a new line, with the short time, a tab and then the message.
        Me.txtLog.AppendText(vbCrLf & Date.Now.ToShortTimeString & vbTab & msg)
    End Sub

    Private Sub bgwDownload_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwDownload.RunWorkerCompleted
        ToolStripProgressBar1.Visible = False
        ' The queue holds dates in the order the parallel days finished, so the list need not be
        ' in date order.
        If m_missingArchiveDates.Count > 0 Then
            Dim sb As New StringBuilder(vbCrLf)
            sb.AppendLine()
            sb.AppendLine()
            sb.AppendLine("Archive files for the following dates are not found : ")
            For Each d As Date In m_missingArchiveDates
                sb.AppendLine()
                sb.Append(vbTab)
                sb.Append("Not found : ")
                sb.Append(d.ToShortDateString)
            Next
            Me.txtLog.AppendText(sb.ToString)
        End If
        btnDownload.Enabled = True
        Me.btnCancel.Visible = False
        If e.Error IsNot Nothing Then
            ' Exceptions from Parallel.For arrive wrapped in an AggregateException.
            ' GetBaseException shows the innermost message.
            AddLog(e.Error.GetBaseException().Message)
            SetStatus("download failed.")
        ElseIf Not m_isCancelled Then
            SetStatus("download completed.")
        End If
    End Sub

    Private Sub btnPickFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPickFolder.Click
        Dim dlg As New FolderBrowserDialog()
        dlg.ShowNewFolderButton = True

        If dlg.ShowDialog() = DialogResult.OK Then
            txtFolderPath.Text = dlg.SelectedPath
        End If
    End Sub

    Private Sub btnOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFolder.Click
        Me.FolderPath = txtFolderPath.Text
        Dim path As String
        ' When extraction is off, the downloaded files are in the zip subfolder, so that folder is
        ' opened instead.
        If (Not chkExtractArchive.Checked) AndAlso Directory.Exists(ZipFolderPath) Then
            path = ZipFolderPath
        Else
            path = FolderPath
        End If

        If Directory.Exists(path) Then
            System.Diagnostics.Process.Start(path)
        Else
            DisplayMessage.Show("Invalid folder : " & path)
        End If

    End Sub

    Private Sub SetStatus(ByVal msg As String)
        ToolStripStatusLabel1.Text = msg
    End Sub

    Private Shared Function ResolveInFolder(ByVal baseFolder As String, ByVal fileName As String) As String
        ' Exactly one trailing separator is added, so "C:\out" does not match a sibling such as
        ' "C:\out2". A name like "..\x.txt" resolves to "C:\x.txt", fails the check and throws.
        Dim basePath As String = Path.GetFullPath(baseFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim fullPath As String = Path.GetFullPath(Path.Combine(basePath, fileName))
        If Not fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("File name resolves outside the target folder: " & fileName)
        End If
        Return fullPath
    End Function
End Class
