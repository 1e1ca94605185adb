' Lists archive history records in a grid and offers actions to open the archive or restore
' settings window, refresh the list, and open the auto-archive download window. LoadData shows a
' wait message, then InitForm builds a fresh ModelState for the list key, binds the grid to it and
' re-registers the actions. Child windows receive Callback, which re-runs InitForm. The delete
' methods reuse the shared m_modState, changing its ActionKey before transferring control, then
' reload.
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Schema

Public Class FrmArchiveRestoreMenu
    Inherits CAIRSMenuForm

    ''' <summary>
    ''' Replaced on every InitForm call, so an ActionKey or HashTable entry set by a delete method
    ''' does not carry over past the reload that follows it.
    ''' </summary>
    Private m_modState As ModelState

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        ' This call is required by the designer.
        Call MyBase.New(e)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Returns False, so the list is filled through LoadData, which the Refresh Status action also
    ''' calls.
    ''' </summary>
    Public Overrides ReadOnly Property LoadDataOnFormLoad() As Boolean
        Get
            Return False
        End Get
    End Property

#Region "private constants"
    ''' <summary>
    ''' Indexes into ImageList1, the list returned by GetImageListForActionItems; the Archive and
    ''' Download actions both use index 0.
    ''' </summary>
    Const ADD_USER_IMAGE_INDEX As Integer = 0
    Const REFRESH_IMAGE_INDEX As Integer = 1
#End Region

#Region "Fix how the refresh should work"
    'we need to call initform again so it calls setdefaultactions and correctly disables/enables buttons
    Private Sub Callback()
        Me.InitForm()
    End Sub
    Public Overrides Sub LoadData()
        ' The search control first shows the wait message with no grid attached, and is bound to
        ' GridControl1 with an empty message only after InitForm has rebound the grid.
        Me.GridSearchControl1.InitControl(Nothing, g_sTransferWaitMsg, False, True)
        Me.InitForm()
        Me.GridSearchControl1.InitControl(Me.GridControl1, "", True, False)
    End Sub

#End Region

    Private Sub InitForm()
        m_modState = New ModelState("ArchiveHistory.LIST")
        Me.GridControl1.InitControl(m_modState, False, True, True)
        Me.SetDefaultActions()

    End Sub

    Public Overrides Sub SetDefaultActions()
        ' These strings must match the DefaultActionKeys constants exactly, because DoAction
        ' dispatches on the same text.
        Me.SetAction("Archive or Restore Calls", True, ADD_USER_IMAGE_INDEX, Nothing)
        Me.SetAction("Refresh Status", True, REFRESH_IMAGE_INDEX, Nothing)
        Me.SetAction("Download Auto Archive", True, ADD_USER_IMAGE_INDEX, Nothing)
    End Sub

    Private Class DefaultActionKeys

        Public Const DownloadAutoArchive As String = "Download Auto Archive"
        Public Const ArchiveOrRestoreCalls As String = "Archive or Restore Calls"
        Public Const RefreshStatus As String = "Refresh Status"

    End Class

    Public Overrides Sub DoAction(ByVal actionKey As String)
        Select Case actionKey
            Case DefaultActionKeys.ArchiveOrRestoreCalls
                Me.CreateNewArchiveHistory()
            Case DefaultActionKeys.RefreshStatus
                Me.LoadData()
            Case DefaultActionKeys.DownloadAutoArchive
                DownloadAutoArchive()
            ' Any other key is ignored.
            Case Else
        End Select
    End Sub

    Public Sub RowsSelectedEvent(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs) Handles GridControl1.AfterSelectChange

        ' Recomputes action and view state whenever the grid selection changes.
        Me.SetActionsAndViews(False, False)

    End Sub

    Public Sub CreateNewArchiveHistory()
        ' Opened non-modally and placed relative to the main form; the callback lets that window
        ' reload this list.
        Dim frmNewArchiveHistory As New Frm_SettingsArchive(New Frm_SettingsArchive.Callback(AddressOf Me.Callback))
        Main.PositionToMainForm(frmNewArchiveHistory, True)
        frmNewArchiveHistory.Show()
    End Sub

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        ' Every path returns False; the body only resolves the bound table, from a DataTable or
        ' the first table of a DataSet, and returns early when the DataSet is Nothing.
        If testOnly Then Return False

        Dim dtTemp As DataTable
        Dim dsTemp As DataSet

        Dim ar As New ArchiveHistory

        If TypeOf Me.GridControl1.UltraGrid.DataSource Is DataTable Then
            dtTemp = CType(Me.GridControl1.UltraGrid.DataSource, DataTable)
        Else
            dsTemp = CType(Me.GridControl1.UltraGrid.DataSource, DataSet)
            If dsTemp Is Nothing Then Return False
            dtTemp = dsTemp.Tables(0)
        End If

        Return False
    End Function

    Private Sub EditArchiveHistory()
        Dim ar As New ArchiveHistory
        Dim GUID As Guid
        ' Acts only when exactly one row is selected; with zero or several rows nothing happens.
        If GridControl1.UltraGrid.Selected.Rows.Count = 1 Then
            GUID = New Guid(Me.GridControl1.UltraGrid.Selected.Rows(0).Cells(ar.Fn(ArchiveHistory.Fields.GUID)).Text)
            Dim frmMediaImportSetting As New Frm_SettingsArchiveDetail(New Frm_SettingsArchiveDetail.CloseCallback(AddressOf Me.Callback), GUID)
            frmMediaImportSetting.Show()
        End If
    End Sub
    Public Sub DeleteArchiveHistory()
        If GridControl1.UltraGrid.Selected.Rows.Count = 1 Then
            If DisplayMessage.ShowMessage("Are you sure you want to delete the Media Import Template?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                Dim GUID As Guid
                Dim ar As New ArchiveHistory

                GUID = New Guid(Me.GridControl1.UltraGrid.Selected.Rows(0).Cells(ar.Fn(ArchiveHistory.Fields.GUID)).Text)

                ' The delete key and GUID travel in the shared state; InitForm afterwards replaces
                ' that state and reloads the list even when the transfer raised an error.
                Me.m_modState.ActionKey = "ArchiveHistory.DELETE"
                Me.m_modState.HashTable.Add("TemplateGUID", GUID)
                Try
                    WinController.TransferControl(m_modState)
                Catch ex As Exception
                    DisplayMessage.ShowErrorForm(Me, ex)
                End Try

                Me.InitForm()
            End If
        Else
            DisplayMessage.ShowMessage("You can delete only one record at a time", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    Public Sub ExecuteDelete()
        ' Sends whatever HashTable entries the current state holds, under the list-delete key,
        ' then reloads.
        Me.m_modState.ActionKey = "ArchiveHistory.DELETE.FromList"
        Try
            WinController.TransferControl(m_modState)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

        Me.InitForm()
    End Sub

    Public Overrides Function GetImageListForActionItems() As ImageList
        Return Me.ImageList1
    End Function


    Private Sub GridControl1_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles GridControl1.DoubleClickRow
        EditArchiveHistory()
    End Sub

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' Groups the ArchiveHistory actions with the CallRecordArchive actions, the latter under
        ' the label "Archive\Restore".
        Dim ga As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.ArchiveHistory)
        ga.AddActionClass(New Unique.CAIRS.Common.Actions.CallRecordArchive, "Archive\Restore")
        Return ga
    End Function


#Region "Override Report and Export"

    ''' <summary>
    ''' Reports are off, while printing and export in every format are on; both use the grid
    ''' returned by GetUltraGrid.
    ''' </summary>
    Public Overrides ReadOnly Property ReportSupported() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PrintingSupported() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property ExportingSupported(ByVal whichFormat As CAIRS.CAIRSMenuForm.ExportFormat) As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Me.GridControl1.UltraGrid
    End Function

#End Region

    Private Sub DownloadAutoArchive()
        ' Each call opens a new, non-modal download window.
        Dim frmLocalizedArchiveList As New FrmDownloadAutoArchive()
        frmLocalizedArchiveList.Show()
    End Sub

End Class
