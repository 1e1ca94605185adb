Option Explicit On
Option Strict On

Imports System.Speech.Recognition
Imports System.Speech.Synthesis

Namespace VoiceCommand

    ''' <summary>
    ''' The voice commands of the program (System.Speech): the shared settings, loaded once from
    ''' the settings file (VoiceCommandSettings), the commands by their spoken text
    ''' (DictVoiceCommands: the menu items by name, "show all", "last search", "refresh", "go back",
    ''' "go forward", "hands free", "walkie talkie"; DictVoiceCommandsParameterized: "search"
    ''' followed by the text to search for) and the recognizer. Setup starts listening when voice
    ''' commands are enabled and stops it otherwise. In Walkie Talkie mode a command counts only
    ''' while the Ctrl key is held down; in Handsfree mode every recognized command counts. With
    ''' Talk Back on, the command's talk-back text is spoken after it ran.
    ''' </summary>
    Public NotInheritable Class VoiceCommandUtility
        Implements IDisposable

        Private Shared s_settings As VoiceCommandSettings
        Private Shared s_instance As VoiceCommandUtility

        Private ReadOnly m_commands As New Dictionary(Of String, VoiceCommandBase)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly m_parameterized As New Dictionary(Of String, VoiceCommandParameterizedBase)(StringComparer.OrdinalIgnoreCase)
        Private m_recognizer As SpeechRecognitionEngine
        Private m_synthesizer As SpeechSynthesizer

        ''' <summary>The saved voice command settings (defaults when none were saved).</summary>
        Public Shared ReadOnly Property VoiceCommandSettings As VoiceCommandSettings
            Get
                If s_settings Is Nothing Then s_settings = VoiceCommandSettingsStorage.Load()
                Return s_settings
            End Get
        End Property

        Public Shared ReadOnly Property SharedInstance As VoiceCommandUtility
            Get
                If s_instance Is Nothing Then s_instance = New VoiceCommandUtility()
                Return s_instance
            End Get
        End Property

        ''' <summary>Run once at start-up: starts listening when voice commands are enabled.</summary>
        Public Shared Sub Initialize()
            If Not VoiceCommandSettings.EnableVoiceCommands Then Return
            Try
                SharedInstance.Setup()
            Catch ex As InvalidOperationException
                ' No recognizer or no microphone on this machine: the program runs without voice
                ' commands; the reason is shown in debug mode only, as the settings errors are.
                SharedInstance.StopListening()
                If Main.DebugMode Then DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "Voice commands are not available")
            End Try
        End Sub

        Private Sub New()
            BuildCommands()
        End Sub

        Public ReadOnly Property DictVoiceCommands As Dictionary(Of String, VoiceCommandBase)
            Get
                Return m_commands
            End Get
        End Property

        Public ReadOnly Property DictVoiceCommandsParameterized As Dictionary(Of String, VoiceCommandParameterizedBase)
            Get
                Return m_parameterized
            End Get
        End Property

        Private Sub AddCommand(ByVal cmd As VoiceCommandBase, ByVal spoken As String, ByVal talkBack As String, ByVal help As String)
            cmd.VoiceCommand = spoken
            cmd.TalkBackDefaultText = talkBack
            cmd.HelpText = help
            Dim p As VoiceCommandParameterizedBase = TryCast(cmd, VoiceCommandParameterizedBase)
            If p IsNot Nothing Then
                m_parameterized(spoken) = p
            Else
                m_commands(spoken) = cmd
            End If
        End Sub

        Private Sub BuildCommands()
            m_commands.Clear()
            m_parameterized.Clear()
            AddCommand(New VoiceCommandShowAll(), "show all", "Showing all records", "Shows all records of the current list.")
            AddCommand(New VoiceCommandLastSearch(), "last search", "Repeating the last search", "Runs the last search of the current list again.")
            AddCommand(New VoiceCommandRefresh(), "refresh", "Refreshing", "Refreshes the current window.")
            AddCommand(New VoiceCommandHistoryNavigation() With {.NumberOfPages = -1}, "go back", "Going back", "Goes back to the previous menu window.")
            AddCommand(New VoiceCommandHistoryNavigation() With {.NumberOfPages = 1}, "go forward", "Going forward", "Goes forward to the next menu window.")
            AddCommand(New VoiceCommandHandsFree() With {.Mode = VoiceCommandSettings.VoiceCommandMode.Handsfree}, "hands free", "Hands free mode", "Listens for commands all the time.")
            AddCommand(New VoiceCommandHandsFree() With {.Mode = VoiceCommandSettings.VoiceCommandMode.WalkieTalkie}, "walkie talkie", "Walkie talkie mode", "Listens for commands only while the Ctrl key is held down.")
            AddCommand(New VoiceCommandParameterizedGlobalSearch(), "search", "Searching for", "Runs the global search for the words spoken after it.")
            If Main.Menu IsNot Nothing AndAlso Main.Menu.Menu IsNot Nothing Then AddMenuCommands(Main.Menu.Menu.RootMenu.SubMenu)
        End Sub

        ''' <summary>Each menu item with a key is opened by saying its name (the first item of a name wins).</summary>
        Private Sub AddMenuCommands(ByVal group As Unique.Utilities.Menu.MenuGroup)
            If group Is Nothing Then Return
            For index As Integer = 0 To group.Count - 1
                Dim item As Unique.Utilities.Menu.MenuItem = group(index)
                Dim spoken As String = If(item.Name, String.Empty).Replace("&", "and").Trim()
                If spoken <> String.Empty AndAlso Not String.IsNullOrEmpty(item.Key) AndAlso Not m_commands.ContainsKey(spoken) Then
                    AddCommand(New VoiceCommandMenuNavigation() With {.MenuKey = item.Key}, spoken, "Opening " & spoken, "Opens " & spoken & ".")
                End If
                AddMenuCommands(item.SubMenu)
            Next
        End Sub

        ''' <summary>Starts listening when voice commands are enabled (the menu commands are read again); otherwise stops.</summary>
        Public Sub Setup()
            StopListening()
            If Not VoiceCommandSettings.EnableVoiceCommands Then Return
            BuildCommands()
            Dim choices As New Choices()
            For Each spoken As String In m_commands.Keys
                choices.Add(spoken)
            Next
            Dim grammars As New List(Of Grammar) From {New Grammar(New GrammarBuilder(choices))}
            For Each spoken As String In m_parameterized.Keys
                Dim builder As New GrammarBuilder(spoken)
                builder.AppendDictation()
                grammars.Add(New Grammar(builder))
            Next
            m_recognizer = New SpeechRecognitionEngine()
            For Each g As Grammar In grammars
                m_recognizer.LoadGrammar(g)
            Next
            m_recognizer.SetInputToDefaultAudioDevice()
            AddHandler m_recognizer.SpeechRecognized, AddressOf Recognizer_SpeechRecognized
            m_recognizer.RecognizeAsync(RecognizeMode.Multiple)
        End Sub

        Private Sub StopListening()
            If m_recognizer Is Nothing Then Return
            RemoveHandler m_recognizer.SpeechRecognized, AddressOf Recognizer_SpeechRecognized
            m_recognizer.RecognizeAsyncCancel()
            m_recognizer.Dispose()
            m_recognizer = Nothing
        End Sub

        Private Sub Recognizer_SpeechRecognized(ByVal sender As Object, ByVal e As SpeechRecognizedEventArgs)
            If VoiceCommandSettings.Mode = VoiceCommandSettings.VoiceCommandMode.WalkieTalkie AndAlso
               (Control.ModifierKeys And Keys.Control) <> Keys.Control Then Return
            Dim text As String = e.Result.Text
            Dim cmd As VoiceCommandBase = Nothing
            If Not m_commands.TryGetValue(text, cmd) Then
                cmd = m_parameterized.Values.FirstOrDefault(Function(p) text.StartsWith(p.VoiceCommand, StringComparison.OrdinalIgnoreCase))
            End If
            If cmd Is Nothing Then Return
            cmd.RecognizedText = text
            RunOnUiThread(Sub() PerformCommand(cmd))
        End Sub

        Private Shared Sub RunOnUiThread(ByVal work As Action)
            Dim owner As Form = Main.MenuForm
            If owner IsNot Nothing AndAlso Not owner.IsDisposed AndAlso owner.InvokeRequired Then
                owner.BeginInvoke(work)
            Else
                work()
            End If
        End Sub

        Private Sub PerformCommand(ByVal cmd As VoiceCommandBase)
            cmd.PerformAction()
            If VoiceCommandSettings.TalkBack Then
                If m_synthesizer Is Nothing Then
                    m_synthesizer = New SpeechSynthesizer()
                    m_synthesizer.SetOutputToDefaultAudioDevice()
                End If
                m_synthesizer.SpeakAsync(cmd.GetTalkBackText())
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            StopListening()
            If m_synthesizer IsNot Nothing Then
                m_synthesizer.Dispose()
                m_synthesizer = Nothing
            End If
        End Sub

    End Class

End Namespace
