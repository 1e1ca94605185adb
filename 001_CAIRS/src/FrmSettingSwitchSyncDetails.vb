Imports Unique.Utilities
Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' The list shown inside Frm_SettingsSwitchSyncMain (an EWSD switch's sync settings): the sync
''' log, the import log, or the in-sync / out-of-sync rows of one sync type, loaded with the list
''' action of the action set for the switch (LoadData). For an out-of-sync list the main form
''' also names the staging table of the rows (LoadSwitchGUIDandDataSourceToDetails); a double
''' click on a row then opens the switch and CAIRS records side by side (Frm_SwitchSyncImport),
''' and the main form shows its list again afterwards.
''' </summary>
Friend Class FrmSettingSwitchSyncDetails
    Inherits FrmGenericListDetails

    Private ReadOnly m_mainForm As Frm_SettingsSwitchSyncMain
    Private m_switchGUID As Guid
    Private m_dataSource As String = String.Empty

    Public Sub New(ByVal p_actionSet As UniqueActionSet, ByVal mainForm As Frm_SettingsSwitchSyncMain)
        MyBase.New(p_actionSet, False, True)
        m_mainForm = mainForm

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>When set, a double click on a row opens the row's import form.</summary>
    Public Property AllowDoubleClickEdit As Boolean

    ''' <summary>The switch of the list and the staging table its rows come from (e.g. SwitchSync_EWSD_Port).</summary>
    Public Sub LoadSwitchGUIDandDataSourceToDetails(ByVal switchGUID As Guid, ByVal dataSource As String)
        m_switchGUID = switchGUID
        m_dataSource = dataSource
    End Sub

    ''' <summary>
    ''' Deletes the selected sync log entry and its switch request (SwitchSyncManagement
    ''' DELETESWITCHSYNCLOG). Returns the server's result: 1 deleted, 2 refused (the entry holds
    ''' the current out-of-sync count), 0 nothing deleted (no row selected, or the user said no).
    ''' </summary>
    Public Function DeleteSwitchSyncLog() As Byte
        If m_treeController Is Nothing OrElse m_treeController.ActiveRowManager Is Nothing Then
            DisplayMessage.ShowMessage("Please select a record first.", MsgBoxStyle.Information)
            Return 0
        End If
        Dim logGuid As Guid = GuidHelper.ObjectToGuid(m_treeController.ActiveRowManager.RelatedUltraDataRow(Unique.CAIRS.Common.Schema.SwitchSyncLog_EWSD.Fields.GUID.ToString))
        If logGuid = Guid.Empty Then Return 0
        If DisplayMessage.ShowMessage("Are you sure you want to delete the selected sync log?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Return 0

        Dim ms As New ModelState("SwitchSyncManagement.UPDATE.DELETESWITCHSYNCLOG")
        ms.HashTable("GUID") = logGuid
        If Not WinController.TransferControl(ms, Me, True) Then Return 0
        Return CByte(ms.HashTable("ReturnValue"))
    End Function

    ''' <summary>
    ''' A double-clicked row of an out-of-sync list opens its import form (modal); afterwards the
    ''' main form shows its list again. Other lists open nothing.
    ''' </summary>
    Protected Overrides Function EditRecord_DoEdit(ByVal recordGuid As Guid) As Boolean
        If Not AllowDoubleClickEdit OrElse m_dataSource = String.Empty OrElse recordGuid = Guid.Empty Then Return False
        Dim frmImport As New Frm_SwitchSyncImport(m_dataSource, recordGuid, m_switchGUID)
        If m_mainForm IsNot Nothing Then m_mainForm.RefreshForm()
        Return True
    End Function

End Class
