' Data access for passthrough devices: it forwards settings, ping and command-list actions to
' PassthroughDeviceDataAccess and keeps an interactive SSH console for each client session.
' ManageCustomActionKey records the request's session GUID first. The m_sshClient property keys
' the shared dictionary by that GUID, so every SSH handler reaches only the caller's console. A
' session connects, then sends commands and polls the buffer, then disconnects; results and errors
' go back as entries in the model state's HashTable.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Localization.Localizer
Imports Unique.SwitchAPI
Imports Unique.SwitchAPI.PassthroughDevice
Imports Unique.DTO.Table.PassthroughDevice
Imports Unique.NetworkTools.SSHConsole
Imports System.Text

Public Class PassthroughDevice : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.PassthroughDevice
    ''' <summary>Each client session's open console, by the session's GUID, which its requests carry.</summary>
    Private Shared m_sshClients As New System.Collections.Concurrent.ConcurrentDictionary(Of Guid, SSHConsole)
    ''' <summary>
    ''' Set by ManageCustomActionKey at the start of each request; m_sshClient reads and writes
    ''' under whatever value this holds, so it must be set before any SSH handler runs.
    ''' </summary>
    Private m_sessionGuid As Guid

    ''' <summary>The console of the session whose request this is; Nothing removes it.</summary>
    Private Property m_sshClient As SSHConsole
        Get
            Dim console As SSHConsole = Nothing
            m_sshClients.TryGetValue(m_sessionGuid, console)
            Return console
        End Get
        Set(value As SSHConsole)
            If value Is Nothing Then m_sshClients.TryRemove(m_sessionGuid, Nothing) Else m_sshClients(m_sessionGuid) = value
        End Set
    End Property

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.PassthroughDevice
        Dim result As New DAOBaseHelper(m_actionClass, "Passthrough Device")
        result.SourceSchema = New Schema.PassthroughDevice
        Dim listView As Schema.View.PassthroughDeviceList = New Schema.View.PassthroughDeviceList
        result.PrimarySortField = listView.Fn(listView.Fields.Device_Name)
        result.Displays.InsertUpdate = "PassthroughDevice.InsertUpdate"
        result.Displays.ListClass = New Display.Keys.PassthroughDevice.DisplayList
        Return result
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        ' Must come before the dispatch below, since every SSH handler goes through m_sshClient.
        m_sessionGuid = p_modelState.SessionGuid
        Select Case p_modelState.ActionKey
            Case m_actionClass.RetrieveSettingsKey
                DoRetrieveSettings(p_modelState)
            Case m_actionClass.ServerPingTestKey
                DoPingTest(p_modelState)
            Case m_actionClass.SubmitSettingsKey
                DoSubmitSettings(p_modelState)
            Case m_actionClass.ClientPingTestKey
                ' Client ping needs no server work; returning simply completes the request.
                Return
            Case m_actionClass.SSHConnection_ConnectKey
                DoSSHConnect(p_modelState)
            Case m_actionClass.SSHConnection_DisconnectKey
                DoSSHDisconnect(p_modelState)
            Case m_actionClass.SSHConnection_SendCancelKey
                DoSSHSendCancel(p_modelState)
            Case m_actionClass.SSHConnection_SendCommandKey
                DoSSHSendCommand(p_modelState)
            Case m_actionClass.SSHConnection_SendEscapeKey
                DoSSHSendEscape(p_modelState)
            Case m_actionClass.SSHConnection_GetBufferKey
                DoGetBuffer(p_modelState)
            Case m_actionClass.CanAuthenticateKey
                TryAuthenticate(p_modelState)
            Case m_actionClass.AddCommandKey
                AddCommand(p_modelState)
            Case m_actionClass.DeleteCommandKey
                DeleteCommand(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    Private Sub DoRetrieveSettings(p_modelState As Utilities.ModelState)
        ' This and the next two handlers each store the data-access result string under "Result"
        ' for the caller.
        Dim results As String = Unique.SwitchAPI.PassthroughDevice.PassthroughDeviceDataAccess.RetrieveSettings(p_modelState)
        p_modelState.HashTable.Add("Result", results)
    End Sub
    Private Sub DoSubmitSettings(p_modelState As ModelState)
        Dim result As String = Unique.SwitchAPI.PassthroughDevice.PassthroughDeviceDataAccess.SubmitSettings(p_modelState)
        p_modelState.HashTable.Add("Result", result)
    End Sub
    Private Sub DoPingTest(p_modelState As ModelState)
        Dim result As String = Unique.SwitchAPI.PassthroughDevice.PassthroughDeviceDataAccess.PingTest(p_modelState)
        p_modelState.HashTable.Add("Result", result)
    End Sub
    Private Sub AddCommand(p_modelState As ModelState)
        ' Errors from adding or deleting a command are not rethrown; only the message goes back
        ' under "ExceptionObject".
        Try
            Unique.SwitchAPI.PassthroughDevice.PassthroughDeviceDataAccess.AddCommand(p_modelState)
        Catch ex As Exception
            p_modelState.HashTable.Add("ExceptionObject", ex.Message)
        End Try
    End Sub
    Private Sub DeleteCommand(p_modelState As ModelState)
        Try
            Unique.SwitchAPI.PassthroughDevice.PassthroughDeviceDataAccess.DeleteCommand(p_modelState)
        Catch ex As Exception
            p_modelState.HashTable.Add("ExceptionObject", ex.Message)
        End Try
    End Sub
    Private Sub DoSSHConnect(p_modelState As Utilities.ModelState)
        ' The device's IP address comes from the first passthrough device DTO in the model state;
        ' port 22 and CRLF line endings are fixed, and the auth mode byte comes from "SSHAuth".
        ' These lines run outside the Try, so a failure here propagates instead of setting
        ' "Connected".
        Dim p As DTOBasic = PassthroughDeviceDTO.GetFirst(p_modelState)
        Dim strUser As String = p_modelState.HashTable("User").ToString
        Dim strPassword As String = p_modelState.HashTable("Password").ToString
        Dim intSSHAuth As Byte = CByte(p_modelState.HashTable("SSHAuth"))
        Dim sshClient As SSHClient = New SSHClient(p.IPAddress, strUser, strPassword, EolOptions.CRLF, 22, intSSHAuth)

        Try
            ' An earlier console for the same session is disconnected and disposed first, and
            ' assigning Nothing removes it from the shared dictionary, so reconnecting does not
            ' leave the old connection open.
            If m_sshClient IsNot Nothing Then
                If m_sshClient.Connected Then m_sshClient.Disconnect()
                m_sshClient.Dispose()
                m_sshClient = Nothing
            End If
            ' On any failure in this block, "Connected" is False and "Exception" holds the message
            ' plus the inner exception's message, one per line.
            m_sshClient = New SSHConsole(sshClient)
            p_modelState.HashTable.Add("Connected", True)
        Catch ex As Exception
            p_modelState.HashTable.Add("Connected", False)
            Dim exception As New StringBuilder
            exception.AppendLine(ex.Message)
            If ex.InnerException IsNot Nothing Then
                exception.AppendLine(ex.InnerException.Message)
            End If
            p_modelState.HashTable.Add("Exception", exception.ToString)
        End Try
    End Sub
    Private Sub DoSSHDisconnect(p_modelState As Utilities.ModelState)
        ' Acts only on a connected console; disposing it and assigning Nothing drops the session's
        ' dictionary entry.
        If m_sshClient IsNot Nothing AndAlso m_sshClient.Connected Then
            m_sshClient.Disconnect()
            m_sshClient.Dispose()
            m_sshClient = Nothing
        End If
    End Sub
    Private Sub DoSSHSendCommand(p_modelState As Utilities.ModelState)
        ' Commands are ignored without error when the session has no connected console; here the
        ' caller picks the end-of-line flag through "eol", whereas the cancel and escape handlers
        ' always pass True.
        If m_sshClient IsNot Nothing AndAlso m_sshClient.Connected Then
            Dim cmd As Object = p_modelState.HashTable("cmd")
            Dim eol As Object = p_modelState.HashTable("eol")
            m_sshClient.SendCommand(CStr(cmd), CBool(eol))
        End If
    End Sub
    Private Sub DoSSHSendCancel(p_modelState As Utilities.ModelState)
        If m_sshClient IsNot Nothing AndAlso m_sshClient.Connected Then
            ' Cancel and escape send whatever text the caller put under "cmd", so the control
            ' sequence itself comes from the client.
            Dim cmd As Object = p_modelState.HashTable("cmd")
            m_sshClient.SendCommand(CStr(cmd), True)
        End If
    End Sub
    Private Sub DoSSHSendEscape(p_ModelState As ModelState)
        If m_sshClient IsNot Nothing AndAlso m_sshClient.Connected Then
            Dim cmd As Object = p_ModelState.HashTable("cmd")
            m_sshClient.SendCommand(CStr(cmd), True)
        End If
    End Sub
    Private Sub DoGetBuffer(p_ModelState As ModelState)
        ' Drains the console's buffer into "buffer": the text is copied, then the buffer is
        ' cleared, so each piece of output arrives once. Example: a buffer holding "ok" gives
        ' "buffer" = "ok" and an empty console buffer, and the next poll adds nothing. An empty
        ' buffer leaves any existing "buffer" entry as it was.
        If m_sshClient IsNot Nothing AndAlso m_sshClient.Connected Then
            ' Assigns when the key already exists and adds it otherwise.
            If p_ModelState.HashTable.ContainsKey("buffer") Then
                If Not m_sshClient.Buffer.Length = 0 Then
                    p_ModelState.HashTable("buffer") = m_sshClient.Buffer.ToString
                    m_sshClient.Buffer.Clear()
                End If
            Else
                If Not m_sshClient.Buffer.Length = 0 Then
                    p_ModelState.HashTable.Add("buffer", m_sshClient.Buffer.ToString)
                    m_sshClient.Buffer.Clear()
                End If
            End If
        End If
    End Sub
    Private Sub TryAuthenticate(p_ModelState As ModelState)
        ' Checks the credentials under "user" and "pass" (lower case, unlike the connect handler's
        ' keys) with auth mode 0 and a client that is not stored for the session. Only success
        ' writes "result" = "success"; on failure nothing is written, so "result" is absent or
        ' keeps any earlier value.
        Dim p As DTOBasic = PassthroughDeviceDTO.GetFirst(p_ModelState)
        Dim strUser As String = p_ModelState.HashTable("user").ToString
        Dim strPassword As String = p_ModelState.HashTable("pass").ToString
        Dim client As New SSHClient(p.IPAddress, strUser, strPassword, EolOptions.CRLF, 22, 0)
        Dim result As String
        If client.CanConnect() Then
            result = "success"
            If p_ModelState.HashTable.ContainsKey("result") Then
                p_ModelState.HashTable("result") = result
            Else
                p_ModelState.HashTable.Add("result", result)
            End If
        End If
    End Sub
End Class
