Imports Unique.Utilities
Imports SyncStatus = Unique.DTO.Table.SwitchSyncLog.SwitchSyncStatus

''' <summary>
''' Shows the progress of one switch sync (a SwitchSyncLog row): its status and the detail rows
''' the sync writes, read again every few seconds while the sync can still be running. Opened
''' after a sync was started (SyncFromFileProcess.ShowSyncProgress) and from a log row of a sync
''' project (Frm_SwitchSyncProjectLogDetails). Reading the status also wakes the Data Sync
''' service when the log waits for it (SwitchSyncLog.SELECT.GetLastSyncStatusDetail).
''' </summary>
Public Class FrmSwitchSyncProgress

    Private m_syncLogGuid As Guid

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>The sync log shown.</summary>
    Public ReadOnly Property SyncLogGuid As Guid
        Get
            Return m_syncLogGuid
        End Get
    End Property

    ''' <summary>Shows the window for a sync log and follows it until the sync ends.</summary>
    Public Sub ShowProgress(ByVal syncLogGuid As Guid)
        m_syncLogGuid = syncLogGuid
        Me.Show()
        RefreshProgress()
    End Sub

    ''' <summary>
    ''' Reads the log's status and detail rows. Polling goes on while the status is one a running
    ''' sync has (waiting for or running its script, importing, comparing, cancelling).
    ''' </summary>
    Private Sub RefreshProgress()
        tmrRefresh.Stop()
        Dim running As Boolean = False
        Try
            Dim ms As New ModelState("SwitchSyncLog.SELECT.GetLastSyncStatusDetail")
            ms.HashTable("GUID") = m_syncLogGuid
            If Not WinController.TransferControl(ms, Me, False) Then Exit Sub
            Dim dtoLog As Unique.DTO.Table.SwitchSyncLog.DTOBasic = TryCast(ms.HashTable("SwitchSyncLog"), Unique.DTO.Table.SwitchSyncLog.DTOBasic)
            If dtoLog Is Nothing Then
                lblStatus.Text = "The sync log could not be found."
                Exit Sub
            End If

            Dim status As SyncStatus = CType(dtoLog.SyncStatus.GetValueOrDefault(SyncStatus.Not_Executed), SyncStatus)
            lblStatus.Text = "Status: " & status.ToString.Replace("_", " ")
            lblDetails.Text = StringManip.ObjectToCStr(dtoLog.SyncDetails)
            Select Case status
                Case SyncStatus.Not_Executed, SyncStatus.Script_In_Process, SyncStatus.Sync_In_Progress,
                     SyncStatus.Waiting_for_Compare, SyncStatus.Cancellation_Requested
                    running = True
            End Select

            Dim msDetails As New ModelState("SwitchSyncLog.LIST.Details")
            msDetails.HashTable("GUID") = m_syncLogGuid
            grdDetails.InitControl(msDetails)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        Finally
            If running AndAlso Not Me.IsDisposed Then tmrRefresh.Start()
        End Try
    End Sub

    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrRefresh.Tick
        RefreshProgress()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        RefreshProgress()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmSwitchSyncProgress_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        tmrRefresh.Stop()
    End Sub

End Class
