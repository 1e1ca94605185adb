Imports Unique.Utilities
Imports SMAActions = Unique.CAIRS.Common.Actions.SMA

''' <summary>
''' The console of a switch maintenance access (SMA) session, shown by FrmSMAMain: the text the
''' switch sends (in the switch color) and the commands the user types (in the user color), with
''' the special keys (break, escape, cancel), the line ending added to each command, and the font
''' and colors kept in the user's settings. The session runs through the server's SMA message cache:
''' it is opened for the connection (SMA.UPDATE.BO.ESTABLISHSESSIONWITHSERVER), each command is
''' cached for the switch (CACHEMESSAGEFORSERVER), the switch's output is fetched every second
''' (RETRIEVEMESSAGEFORCLIENTFROMCACHE), and the switch is disconnected when the console closes.
''' Model state keys: ConnectionGUID, SwitchGUID, SMASessionID, Data, Break.
''' </summary>
Public Class FrmSMADetail
    Inherits FrmGenericEditDetails

    ''' <summary>The session's output and the commands typed; FrmSMAMain saves and prints its text.</summary>
    Friend WithEvents rxtConsole As RichTextBox
    Private WithEvents txtCommand As TextBox
    Private WithEvents tmrReceive As Timer

    Private ReadOnly m_connectionGuid As Guid
    Private ReadOnly m_switchGuid As Guid
    Private ReadOnly m_switchType As Unique.DTO.Table.Switch.SwitchType
    Private m_sessionId As Guid
    Private m_eolIndex As Byte

    Public Sub New(ByVal connectionGuid As Guid, ByVal switchGuid As Guid, ByVal switchType As Unique.DTO.Table.Switch.SwitchType)
        MyBase.New(New SMAActions, Nothing, False)
        m_connectionGuid = connectionGuid
        m_switchGuid = switchGuid
        m_switchType = switchType

        rxtConsole = New RichTextBox With {.Dock = DockStyle.Fill, .ReadOnly = True, .WordWrap = False, .HideSelection = False}
        txtCommand = New TextBox With {.Dock = DockStyle.Bottom}
        tmrReceive = New Timer With {.Interval = 1000}
        Me.Controls.Add(rxtConsole)
        Me.Controls.Add(txtCommand)
        rxtConsole.Font = My.Settings.SMAFont
        rxtConsole.BackColor = My.Settings.SMABackgroundColor
        txtCommand.Font = My.Settings.SMAFont
    End Sub

    ''' <summary>When False, the tabs in the switch's output are shown as spaces.</summary>
    Public Property TabbedOutput_Checked As Boolean

    ''' <summary>The line ending added to each command: 0 Chr(13), 1 Chr(10), 2 Chr(10) Chr(13), 3 none, 4 Chr(13) Chr(10).</summary>
    Public Property ToolStripCmb_SelectedIndex As Byte
        Get
            Return m_eolIndex
        End Get
        Set(ByVal value As Byte)
            m_eolIndex = value
        End Set
    End Property

    Private ReadOnly Property EndOfLine As String
        Get
            Select Case m_eolIndex
                Case 0 : Return vbCr
                Case 1 : Return vbLf
                Case 2 : Return vbLf & vbCr
                Case 4 : Return vbCrLf
                Case Else : Return String.Empty
            End Select
        End Get
    End Property

#Region "Session"

    Private Sub FrmSMADetail_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim model As New ModelState(SMAActions.EstablishSessionWithServer)
        model.HashTable("ConnectionGUID") = m_connectionGuid
        model.HashTable("SwitchGUID") = m_switchGuid
        model.HashTable("SwitchType") = m_switchType
        If Not Transfer(model) Then Exit Sub
        m_sessionId = GuidHelper.ObjectToGuid(model.HashTable("SMASessionID"))
        tmrReceive.Start()
    End Sub

    Private Sub FrmSMADetail_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        tmrReceive.Stop()
        If m_sessionId = Guid.Empty Then Exit Sub
        Dim model As New ModelState(SMAActions.DisconnectSwitch)
        model.HashTable("SMASessionID") = m_sessionId
        model.HashTable("ConnectionGUID") = m_connectionGuid
        Try
            WinController.TransferControl(model)
        Catch ex As Exception
            ' The console is closing; a failed disconnect leaves the server to clear the session.
        End Try
        m_sessionId = Guid.Empty
    End Sub

    ''' <summary>Runs a session action; on failure the error is written to the console and the polling stops.</summary>
    Private Function Transfer(ByVal model As ModelState) As Boolean
        Try
            WinController.TransferControl(model)
            If model.Exception Is Nothing Then Return True
            WriteText(model.Exception.Message & vbCrLf, Color.Red)
        Catch ex As Exception
            WriteText(ex.Message & vbCrLf, Color.Red)
        End Try
        tmrReceive.Stop()
        Return False
    End Function

    Private Sub tmrReceive_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrReceive.Tick
        Dim model As New ModelState(SMAActions.RetrieveMessageForClientFromCache)
        model.HashTable("SMASessionID") = m_sessionId
        If Not Transfer(model) Then Exit Sub
        Dim data As String = StringManip.ObjectToCStr(model.HashTable("Data"))
        If String.IsNullOrEmpty(data) Then Exit Sub
        If Not TabbedOutput_Checked Then data = data.Replace(vbTab, "    ")
        WriteText(data, My.Settings.SMAFontColorSwitch)
    End Sub

    ''' <summary>Sends text to the switch (or a break) and echoes it in the user color.</summary>
    Private Sub Send(ByVal text As String, Optional ByVal isBreak As Boolean = False)
        If m_sessionId = Guid.Empty Then Exit Sub
        Dim model As New ModelState(SMAActions.CacheMessageForServer)
        model.HashTable("SMASessionID") = m_sessionId
        model.HashTable("Data") = text
        model.HashTable("Break") = isBreak
        If Transfer(model) Then WriteText(If(isBreak, "<BREAK>" & vbCrLf, text), My.Settings.SMAFontColorUser)
    End Sub

    Private Sub WriteText(ByVal text As String, ByVal color As Color)
        rxtConsole.SelectionStart = rxtConsole.TextLength
        rxtConsole.SelectionLength = 0
        rxtConsole.SelectionColor = color
        rxtConsole.AppendText(text)
        rxtConsole.ScrollToCaret()
    End Sub

    Private Sub txtCommand_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtCommand.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        Send(txtCommand.Text & EndOfLine)
        txtCommand.Clear()
    End Sub

#End Region

#Region "Special commands"

    Public Sub SendBreak()
        Send(String.Empty, True)
    End Sub

    Public Sub SendEscape()
        Send(ChrW(27))
    End Sub

    Public Sub SendCancel()
        Send(ChrW(3))
    End Sub

    ''' <summary>Clears the console and the command being typed.</summary>
    Public Sub ClearAllCommandText()
        rxtConsole.Clear()
        txtCommand.Clear()
    End Sub

#End Region

#Region "Font and colors"

    Public Sub TSM_Font_Click()
        Using dlg As New FontDialog With {.Font = rxtConsole.Font}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            rxtConsole.Font = dlg.Font
            txtCommand.Font = dlg.Font
            My.Settings.SMAFont = dlg.Font
        End Using
    End Sub

    Public Sub TSM_UserFontColor_Click()
        Using dlg As New ColorDialog With {.Color = My.Settings.SMAFontColorUser}
            If dlg.ShowDialog(Me) = DialogResult.OK Then My.Settings.SMAFontColorUser = dlg.Color
        End Using
    End Sub

    Public Sub TSM_SwitchFontColor_Click()
        Using dlg As New ColorDialog With {.Color = My.Settings.SMAFontColorSwitch}
            If dlg.ShowDialog(Me) = DialogResult.OK Then My.Settings.SMAFontColorSwitch = dlg.Color
        End Using
    End Sub

    Public Sub TSM_Background_Click()
        Using dlg As New ColorDialog With {.Color = rxtConsole.BackColor}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            rxtConsole.BackColor = dlg.Color
            My.Settings.SMABackgroundColor = dlg.Color
        End Using
    End Sub

#End Region

End Class
