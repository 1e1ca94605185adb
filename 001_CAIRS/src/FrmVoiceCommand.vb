Imports System.Text
Imports CAIRS.VoiceCommand

''' <summary>
''' This is that form that allows to change voice command settings
''' </summary>
Public Class FrmVoiceCommand
    ''' <summary>
    ''' False until LoadFields finishes, so CheckedChanged raised by the designer's initial Checked
    ''' values and by LoadFields itself does not write back or save.
    ''' </summary>
    Private m_isRespondToFieldChange As Boolean
    ''' <summary>
    ''' SettingsChanged is only heard from the instance held when the form was created.
    ''' </summary>
    Private WithEvents m_VoiceCommandSettings As VoiceCommandSettings = VoiceCommandUtility.VoiceCommandSettings
    ''' <summary>
    ''' True only during this form's own save, so the SettingsChanged it may raise does not reload
    ''' the fields.
    ''' </summary>
    Private m_isSaveInvoked As Boolean = False

    ''' <summary>
    ''' Load Event - loads fields
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmVoiceCommand_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadFields()
    End Sub

    ''' <summary>
    ''' Loads all settings fields from VoiceCommandSettings object
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadFields()
        Me.m_isRespondToFieldChange = False

        Me.chkEnableVoiceCommand.Checked = VoiceCommandUtility.VoiceCommandSettings.EnableVoiceCommands
        Me.chkTalkBack.Checked = VoiceCommandUtility.VoiceCommandSettings.TalkBack

        ' Both buttons are set, so a mode matching neither leaves both unchecked.
        Me.rdbWalkieTalkie.Checked = (VoiceCommandUtility.VoiceCommandSettings.Mode = VoiceCommandSettings.VoiceCommandMode.WalkieTalkie)
        Me.rdbHandsFree.Checked = (VoiceCommandUtility.VoiceCommandSettings.Mode = VoiceCommandSettings.VoiceCommandMode.Handsfree)

        ' Set here because the enable handler exits early while loading.
        Me.pnlVoiceSettingControls.Enabled = Me.chkEnableVoiceCommand.Checked

        Me.m_isRespondToFieldChange = True
    End Sub

    ''' <summary>
    ''' Enables or disables voice command feature
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkEnableVoiceCommand_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableVoiceCommand.CheckedChanged
        If Me.m_isRespondToFieldChange = False Then Exit Sub

        VoiceCommandUtility.VoiceCommandSettings.EnableVoiceCommands = Me.chkEnableVoiceCommand.Checked
        SaveSettings()
        ' Only this setting calls Setup; talk-back and mode changes are just saved.
        VoiceCommandUtility.SharedInstance.Setup()

        Me.pnlVoiceSettingControls.Enabled = Me.chkEnableVoiceCommand.Checked
    End Sub


    ''' <summary>
    ''' Enables or disables Talk Back feature. When Talk Back is enabled Cairs.net provide audible feedback when it responds to a voice command
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkTalkBack_CheckedChanged(sender As Object, e As EventArgs) Handles chkTalkBack.CheckedChanged
        If Me.m_isRespondToFieldChange = False Then Exit Sub
        VoiceCommandUtility.VoiceCommandSettings.TalkBack = Me.chkTalkBack.Checked
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Sets voice command mode to Walkie Talkie
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdbWalkieTalkie_CheckedChanged(sender As Object, e As EventArgs) Handles rdbWalkieTalkie.CheckedChanged
        ' Raised on uncheck as well as check, so switching modes runs both mode handlers and saves
        ' twice.
        If Me.m_isRespondToFieldChange = False Then Exit Sub
        VoiceCommandUtility.VoiceCommandSettings.Mode = VoiceCommandSettings.VoiceCommandMode.WalkieTalkie
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Sets voice command mode to Handsfree
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdbHandsFree_CheckedChanged(sender As Object, e As EventArgs) Handles rdbHandsFree.CheckedChanged
        If Me.m_isRespondToFieldChange = False Then Exit Sub

        VoiceCommandUtility.VoiceCommandSettings.Mode = VoiceCommandSettings.VoiceCommandMode.Handsfree
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Saves settings so they can be reused on another load
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveSettings()
        m_isSaveInvoked = True
        VoiceCommandUtility.VoiceCommandSettings.SaveSettings()
        m_isSaveInvoked = False
    End Sub

    ''' <summary>
    ''' Settings changed event handler. Reloads if not saved invoked
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub m_VoiceCommandSettings_SettingsChanged() Handles m_VoiceCommandSettings.SettingsChanged
        ' Only changes made elsewhere refresh the controls.
        If m_isSaveInvoked = False Then LoadFields()
    End Sub


    ''' <summary>
    ''' This method shows a help describing how voice commands work in Cairs.net
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click

        ' The markup passes through String.Format, so any literal brace added here must be
        ' doubled.
        Dim html = <Div>
                       <H3>Voice Commands</H3>
                       <p>
                            Voice commands allow you to speak commands and perform different functions. Cairs.net does not store or transmit any audio. 
                        </p>

                       <ul><li>Enable Voice Commands - Enable or disable the voice commands feature.</li>
                           <li>Talk Back - provides audible feedback when a command is processed.</li>
                           <li>Walkie Talkie - Press and hold Ctrl key to issue a voice command. This is the recommended mode.</li>
                           <li>Handsfree - Cairs.net will always listen for commands. This option is more error prone and not recommended for extended usage.</li>

                       </ul>

                       <br/><H4>List of Voice Commands</H4>

                       <Table style="background-color: #8888FF">
                           <tr>
                               <th>Voice Command</th>
                               <th>Description</th>
                           </tr>
                           {0}
                       </Table>
                   </Div>

        Dim finalHtml = String.Format(html.ToString, GetVoiceCommandsHelp)

        DisplayMessage.ShowHTML("Voice Commands", finalHtml, 400, 600, Nothing, FormWindowState.Normal, False)

    End Sub
    Private Function GetVoiceCommandsHelp() As String

        Dim bg = New String() {"#EEEEEE", "#E5E5FF"}
        Dim index = 0, c As String

        Dim stb As New StringBuilder
        For Each itm In VoiceCommandUtility.SharedInstance.DictVoiceCommands.Values

            c = bg(index)
            VoiceCommandsHelp_AddTR(stb, itm, itm.VoiceCommand, c)
            ' The index carries into the second loop so stripes do not restart; with three plain
            ' commands the first parameterized row gets #E5E5FF.
            index = (index + 1) Mod bg.Length

        Next

        For Each itm In VoiceCommandUtility.SharedInstance.DictVoiceCommandsParameterized.Values
            c = bg(index)
            VoiceCommandsHelp_AddTR(stb, itm, itm.VoiceCommand & " {something}", c)
            index = (index + 1) Mod bg.Length
        Next

        Return stb.ToString

    End Function
    Private Sub VoiceCommandsHelp_AddTR(content As StringBuilder, itm As VoiceCommandBase, voiceCmd As String, bgcolor As String)

        ' {0} to {2} are format placeholders, so literal braces here must be doubled.
        Dim trHtml = <tr style="background-color:{2}">
                         <td style="padding:5px;">{0}</td>
                         <td style="padding:5px;">{1}</td>
                     </tr>

        ' Command text and help text are format arguments, not format text, so braces such as
        ' {something} pass through unchanged.
        content.AppendLine(String.Format(trHtml.ToString, voiceCmd, itm.HelpText, bgcolor))
    End Sub

End Class
