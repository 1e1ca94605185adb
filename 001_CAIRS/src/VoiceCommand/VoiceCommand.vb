' Defines the voice command settings and a family of command objects. Each command holds its
' spoken phrase plus talk-back and help text, and its PerformAction acts on the navigation
' control, the main menu form or the shared settings. Parameterized commands take their parameter
' from the recognized text by removing the command phrase. Saving the settings writes them to
' storage and then raises SettingsChanged, which the hands-free command relies on after changing
' the mode.
Option Explicit On
Option Strict On

Imports System.Speech.Recognition
Imports System.Speech.Synthesis
Imports Unique.CAIRS

Namespace VoiceCommand

    Public Class VoiceCommandSettings


        Public Property EnableVoiceCommands As Boolean
        Public Property TalkBack As Boolean
        Public Property Mode As VoiceCommandMode
        Public Enum VoiceCommandMode
            WalkieTalkie
            Handsfree
        End Enum

        ''' <summary>
        ''' Only resets the values in memory, so call SaveSettings afterwards to store them and
        ''' notify listeners.
        ''' </summary>
        Public Sub SetDefault()
            EnableVoiceCommands = True
            TalkBack = True
            Mode = VoiceCommandMode.WalkieTalkie
        End Sub

        Public Delegate Sub SettingsChangedEventHandler()
        Public Event SettingsChanged As SettingsChangedEventHandler


        ''' <summary>
        ''' Storage is written before the event is raised, so if Save throws, SettingsChanged is
        ''' never raised.
        ''' </summary>
        Public Sub SaveSettings()
            VoiceCommandSettingsStorage.Save(Me)
            RaiseEvent SettingsChanged()
        End Sub
    End Class

    Public MustInherit Class VoiceCommandBase
        Public Property VoiceCommand As String
        Public Property TalkBackDefaultText As String
        Public Property HelpText As String
        Public Overridable Property RecognizedText As String

        Public MustOverride Sub PerformAction()
        ''' <summary>
        ''' Returns the fixed text by default; the parameterized base appends its parameter to it.
        ''' </summary>
        Public Overridable Function GetTalkBackText() As String
            Return TalkBackDefaultText
        End Function


    End Class

    Public MustInherit Class VoiceCommandParameterizedBase
        Inherits VoiceCommandBase
        ''' <summary>
        ''' Nothing means the parameter has not been computed yet.
        ''' </summary>
        Private m_Parameter As String
        Public ReadOnly Property Parameter As String
            Get
                ' Computes lazily on first read. RecognizedText and VoiceCommand must both be set
                ' by then, or Replace throws.
                If m_Parameter Is Nothing Then
                    ComputeParameter()
                End If
                Return m_Parameter
            End Get
        End Property
        Public Overrides Property RecognizedText() As String
            Get
                Return MyBase.RecognizedText
            End Get
            Set(value As String)
                MyBase.RecognizedText = value
                ' Recomputes on every assignment so Parameter always matches the latest recognized
                ' text.
                ComputeParameter()
            End Set
        End Property

        Private Sub ComputeParameter()
            ' Replace removes every occurrence of the phrase, not just a leading one, and keeps
            ' surrounding spaces. For example, with phrase "search", the text "search invoices"
            ' gives " invoices".
            m_Parameter = RecognizedText.Replace(Me.VoiceCommand, "")
        End Sub

        Public Overrides Function GetTalkBackText() As String
            ' For example, with default text "Searching for" and parameter "invoices", the result
            ' is "Searching for invoices".
            Return TalkBackDefaultText & " " & Parameter
        End Function

    End Class

    ''' <summary>
    ''' voice commands to navigate menu trees
    ''' </summary>
    Public Class VoiceCommandMenuNavigation
        Inherits VoiceCommandBase

        Public Property MenuKey As String
        Public Overrides Sub PerformAction()
            GroupNavControl.OpenFormFromMenuKey(MenuKey)
        End Sub


    End Class

    ''' <summary>
    ''' voice commands for forward, backWard
    ''' </summary>
    Public Class VoiceCommandHistoryNavigation
        Inherits VoiceCommandBase

        Public Property NumberOfPages As Integer
        Public Overrides Sub PerformAction()
            GroupNavControl.GoHistory(NumberOfPages)
        End Sub


    End Class

    Public Class VoiceCommandHandsFree
        Inherits VoiceCommandBase

        Public Property Mode As VoiceCommandSettings.VoiceCommandMode

        Public Overrides Sub PerformAction()
            ' Changes the shared settings instance, then saves it, which raises SettingsChanged
            ' for listeners.
            VoiceCommandUtility.VoiceCommandSettings.Mode = Mode
            VoiceCommandUtility.VoiceCommandSettings.SaveSettings()
        End Sub


    End Class
    ''' <summary>
    ''' voice commands to perform menu actions
    ''' </summary>
    Public Class VoiceCommandShowAll
        Inherits VoiceCommandBase

        Public Overrides Sub PerformAction()
            Dim ActiveContainer As CAIRSMenuForm = GroupNavControl.ActiveMenuForm
            Dim ActiveList = TryCast(ActiveContainer, CAIRSMenuListForm)
            ' Acts only when the active form is a list form; for any other form the command does
            ' nothing.
            If ActiveList IsNot Nothing Then
                ActiveList.GridSearchControl1.PerformBasicSearch("=")
            End If

        End Sub


    End Class


    Public Class VoiceCommandLastSearch
        Inherits VoiceCommandBase

        Public Overrides Sub PerformAction()
            Dim ActiveContainer As CAIRSMenuForm = GroupNavControl.ActiveMenuForm
            Dim ActiveList = TryCast(ActiveContainer, CAIRSMenuListForm)
            ' As with show-all, this is skipped silently when no list form is active.
            If ActiveList IsNot Nothing Then
                ActiveList.GridSearchControl1.PerformLastSearch()
            End If


        End Sub
    End Class

    Public Class VoiceCommandRefresh
        Inherits VoiceCommandBase

        Public Overrides Sub PerformAction()
            Main.MenuForm.DoRefresh()

        End Sub


    End Class

    Public Class VoiceCommandParameterizedGlobalSearch
        Inherits VoiceCommandParameterizedBase

        Public Overrides Sub PerformAction()
            ' Passes the parameter to the main form as its search text.
            Main.MenuForm.SearchText = Parameter
        End Sub

    End Class


End Namespace
