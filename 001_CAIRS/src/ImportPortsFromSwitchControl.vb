Option Strict On
Option Explicit On

''' <summary>
''' The body of FrmImportPorts (Frm_SwitchMain's port import): imports the ports the switch
''' reports into the switch's port records, as the switch sync settings window does for all ports
''' (SwitchSync.UPDATE.EWSDPORTUPDATEMULTIPLERECORDS), and shows how many port records were out
''' of sync with the switch afterwards. Only switch types with a port sync (EWSD) can import.
''' </summary>
Public Class ImportPortsFromSwitchControl

    Private m_switchGuid As Guid
    Private m_switchType As Unique.DTO.Table.Switch.SwitchType
    Private m_hasSwitchType As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>Sets the switch whose ports are imported and shows whether its type can import them.</summary>
    Public Sub Initialize(ByVal switchGuid As Guid)
        m_switchGuid = switchGuid
        m_hasSwitchType = False
        lblResult.Text = String.Empty
        Dim state As New Unique.Utilities.ModelState("SwitchSync.SELECT.GETSWITCHTYPE")
        state.HashTable.Add("SwitchGUID", m_switchGuid)
        If WinController.TransferControl(state, Me.FindForm, True) AndAlso state.HashTable("SwitchType") IsNot Nothing Then
            m_switchType = CType(Convert.ToInt32(state.HashTable("SwitchType")), Unique.DTO.Table.Switch.SwitchType)
            m_hasSwitchType = True
        End If
        btnImport.Enabled = m_hasSwitchType AndAlso m_switchType = Unique.DTO.Table.Switch.SwitchType.EWSD
        lblSwitch.Text = If(btnImport.Enabled, "Import the ports of the switch into its port records.", "Port import is not available for this switch type.")
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        If m_switchGuid = Guid.Empty Then Return
        Dim state As New Unique.Utilities.ModelState("SwitchSync.UPDATE.EWSDPORTUPDATEMULTIPLERECORDS")
        state.HashTable.Add("SwitchGUID", m_switchGuid)
        Me.Cursor = Cursors.WaitCursor
        Try
            WinController.TransferControl(state, Me.FindForm, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        If state.Exception IsNot Nothing Then
            lblResult.Text = state.Exception.Message
        ElseIf state.HashTable.Contains("ErrorMsg") Then
            lblResult.Text = Convert.ToString(state.HashTable("ErrorMsg"))
        ElseIf state.HashTable.Contains("OutofSyncCount") Then
            lblResult.Text = "Ports imported. Port records out of sync: " & Convert.ToString(state.HashTable("OutofSyncCount"))
        Else
            lblResult.Text = "Ports imported."
        End If
    End Sub

End Class
