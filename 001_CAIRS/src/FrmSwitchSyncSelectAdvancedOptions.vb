Imports Unique.Utilities
Imports Unique.CoreBase.DTO.Transfer
Imports AdvancedInstance = Unique.DTO.Table.SwitchSyncAdvancedInstance

''' <summary>
''' Asks, before a sync of a project that uses advanced sync options, which options this sync
''' runs with. The list (SwitchSyncProject.LIST.Advanced) holds the options already given to the
''' sync log and the project's default options; the user edits it, and OK hands the options back
''' as the sync's advanced parameters (StartSyncArgs.AdvancedParameters), which are saved with the
''' sync log.
''' </summary>
Public Class FrmSwitchSyncSelectAdvancedOptions

    Private m_dsOptions As DataSet
    Private m_syncLogGuid As Guid

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shows the options of the sync (log syncLogGuid) of a project. Returns the chosen options,
    ''' or Nothing when the user cancelled or the list could not be loaded.
    ''' </summary>
    Public Function ShowSelectAdvancedParameters(ByVal projectGuid As Guid, ByVal syncLogGuid As Guid) As List(Of AdvancedInstance.DTOBasic)
        m_syncLogGuid = syncLogGuid
        Dim ms As New ModelState("SwitchSyncProject.LIST.Advanced")
        ms.HashTable("GUID") = syncLogGuid
        ms.HashTable("SwitchSyncProjectGUID") = projectGuid
        If Not WinController.TransferControl(ms, Me, True) Then Return Nothing
        m_dsOptions = TryCast(ms.HashTable("DataSet"), DataSet)
        If m_dsOptions Is Nothing OrElse m_dsOptions.Tables.Count = 0 Then Return Nothing

        grdOptions.InitControl(m_dsOptions, True)
        Main.PositionToMainForm(Me)
        If Me.ShowDialog() <> DialogResult.OK Then Return Nothing

        grdOptions.UltraGrid.UpdateData()
        Dim table As DataTable = m_dsOptions.Tables(0)
        Dim fn As New AdvancedInstance.SchemaName
        For Each row As DataRow In table.Rows
            If row.RowState = DataRowState.Deleted Then Continue For
            ' Rows the user added belong to this sync too.
            If row(fn.FnGUID(False)) Is DBNull.Value Then row(fn.FnGUID(False)) = Guid.NewGuid
            row(fn.FnSwitchSyncLogGUID(False)) = m_syncLogGuid
        Next
        Dim transfer As New TransferFromDataSet(Of AdvancedInstance.DTOBasic)
        Return transfer.TransferFromDataTable(table).Where(Function(x) Not String.IsNullOrWhiteSpace(x.AdvancedSyncOption)).ToList()
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
