' Starts a switch sync from an already received report. Run translates the requested dump range,
' uploads the report file when one is supplied, records the sync in the log and opens a progress
' window. Each step goes through ModelState requests handed to WinController and uses the
' StartSyncArgs given to the constructor. Any failure is rethrown, wrapped as an initialization
' error.
Imports System.io.Compression
Imports Unique.CAIRS.Common.Helpers.SwitchSync
Imports Unique.Utilities

Public Class SyncFromFileProcess

    Private m_args As StartSyncArgs
    Private m_scriptCompleteCallBack As ProcessCompleteDelegate

    Delegate Sub ProcessCompleteDelegate(ByVal errorMessage As String)

    Public Sub New(ByVal args As StartSyncArgs, syncCompleteCallBack As ProcessCompleteDelegate)
        m_args = args
        m_scriptCompleteCallBack = syncCompleteCallBack
    End Sub

    Public Sub [Run]()
        Try
            ' The resolved range is passed on to the log entry; an empty dump range skips the
            ' lookup and logs an empty string.
            Dim syncRange As String = ResolveSwitchDumpRange()
            AddSyncFileToDatabase()
            SyncDataHelper.InsertSyncLogMain(m_args, syncRange, "Sync from last report", Nothing)
            ShowSyncProgress(m_args.SyncLogGuid)
        Catch ex As Exception
            Throw New Exception("Failed to initialize sync.", ex)
        End Try
    End Sub

    Private Function ResolveSwitchDumpRange() As String
        Dim syncRange As String = String.Empty
        If Not String.IsNullOrEmpty(m_args.DumpRange) Then
            Dim ms As ModelState = New ModelState("SwitchSync.SELECT.GetCairsSwitchPrefix")
            ms.HashTable.Add("DumpRange", m_args.DumpRange)
            ms.HashTable.Add("SwitchGUID", m_args.DTOProject.SwitchGUID)
            WinController.TransferControl(ms)
            ' The answer replaces the DumpRange entry in the same HashTable, and that value
            ' becomes the logged range.
            syncRange = CStr(ms.HashTable("DumpRange"))
        End If
        Return syncRange
    End Function

    Public Shared Sub ShowSyncProgress(ByVal syncLogGuid As Guid)
        Dim frm As New FrmSwitchSyncProgress()
        frm.ShowProgress(syncLogGuid)
    End Sub

    Private Sub AddSyncFileToDatabase()
        ' Without file bytes there is nothing to upload, and Run carries on with logging.
        If m_args.FileBytes Is Nothing Then
            Return
        End If
        Using ms As New ModelState("SwitchReports.UPDATE.SEND_FILE_FROM_WOPR")
            ms.HashTable.Add("SwitchGUID", m_args.DTOProject.SwitchGUID)
            ms.HashTable.Add("FileBytes", m_args.FileBytes)
            ms.HashTable.Add("ReportName", m_args.DTOProject.Action)
            WinController.TransferControl(ms)
        End Using
    End Sub

    ''' <summary>
    ''' Reports the outcome to the constructor's callback: an empty string on success, otherwise the
    ''' exception's full text.
    ''' </summary>
    Private Sub SyncFromFileCompleted(sender As Object, p_modelState As ModelState)
        If (p_modelState.Exception Is Nothing) Then
            m_scriptCompleteCallBack.Invoke(String.Empty)
        Else
            m_scriptCompleteCallBack.Invoke(p_modelState.Exception.ToString())
        End If
    End Sub

End Class
