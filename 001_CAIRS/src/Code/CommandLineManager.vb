' Turns the program's command-line words into boolean switches plus one path value, and builds the
' help text that lists the accepted keys. ProcessCommandLine is the only way to get an instance
' from outside the class. It walks the arguments in order until END and maps each one through
' CommandArgs.GetKeyMatch to a canonical key. It then sets the matching property, while LastItem
' remembers the last key so that a following unknown word can become its value. ExecuteCommandLine
' runs afterwards to push the debug and diagnostic flags into WinController and the shared
' application data, and to show help when it was asked for.
Option Explicit On
Option Strict On
Imports System.Collections.ObjectModel
Imports System.Text

Namespace Code
    Public Class CommandLineManager
        ''' <summary>
        ''' One row of the help listing; GetHelpText prints Key and HelpText, then Usage and Example
        ''' on labelled lines.
        ''' </summary>
        Public Class CommandHelpItem
            Public Property Key As String
            Public Property HelpText As String
            Public Property Usage As String
            Public Property Example As String
        End Class

        ''' <summary>
        ''' Matching is done on upper-cased input, so any key constant written with lower-case
        ''' letters here could never be matched.
        ''' </summary>
        Public Class CommandArgs
            Public Const LORVEBEXPath As String = "CEDCPATH"
            Public Const EndCommand As String = "END"
            Public Const Help As String = "HELP"
            Public Const SymbolHelp As String = "?"
            Public Const AltSymbolHelp As String = "/?"
            Public Const Diagnostic As String = "DIAGNOSTIC"
            Public Const Debug As String = "DEBUG"
            Public Const LineClassCode As String = "LINECLASSCODE"
            Public Const NoNotify As String = "NO_NOTIFY"
            Public Const ShowMassSetDelete As String = "SHOW_MASS_SET_DELETE"
            Public Const WorkOffline As String = "OFFLINE"
            Public Const SafeMode As String = "SAFE"

            ''' <summary>
            ''' Returns the canonical key for one argument, or String.Empty when it is not a key;
            ''' ProcessItem treats the empty result as a possible parameter value. The three help
            ''' spellings fold to HELP, so "/?", "?" and "help" all come back as HELP. The argument
            ''' must not be Nothing; ProcessItem filters out null and empty items before calling
            ''' this.
            ''' </summary>
            Public Shared Function GetKeyMatch(item As String) As String
                item = item.ToUpper()
                Select Case item
                    Case LORVEBEXPath
                        Return LORVEBEXPath
                    Case EndCommand
                        Return EndCommand
                    Case Help, SymbolHelp, AltSymbolHelp
                        Return Help
                    Case Diagnostic
                        Return Diagnostic
                    Case Debug
                        Return Debug
                    Case LineClassCode
                        Return LineClassCode
                    Case NoNotify
                        Return NoNotify
                    Case ShowMassSetDelete
                        Return ShowMassSetDelete
                    Case WorkOffline
                        Return WorkOffline
                    Case SafeMode
                        Return SafeMode
                End Select
                Return String.Empty
            End Function

            ''' <summary>
            ''' Builds a fresh list on each call, in display order. The CEDCPATH usage uses doubled
            ''' braces inside an interpolated string, so it prints literally as "CEDCPATH
            ''' {space}{address of service}".
            ''' </summary>
            Public Shared Function GetHelp() As List(Of CommandHelpItem)
                Dim defined As New List(Of CommandHelpItem)
                defined.Add(New CommandHelpItem() With {.Key = LORVEBEXPath, .HelpText = "Overrides the path to LORVEBEX.  The path provided in the command line will be used instead of the path in the config file.", .Usage = $"{LORVEBEXPath}{{space}}{{address of service}}", .Example = $"{LORVEBEXPath} https://hostaddress/LORVEBEX/Service.asmx"})
                defined.Add(New CommandHelpItem() With {.Key = EndCommand, .HelpText = "Ends command line processing.  Anything after this key will be ignored when processing the command line.", .Usage = EndCommand, .Example = EndCommand})
                defined.Add(New CommandHelpItem() With {.Key = Help, .HelpText = "Shows this help message.", .Usage = Help, .Example = Help})
                defined.Add(New CommandHelpItem() With {.Key = "?", .HelpText = "Shows this help message.", .Usage = "?", .Example = "?"})
                defined.Add(New CommandHelpItem() With {.Key = AltSymbolHelp, .HelpText = "Shows this help message.", .Usage = AltSymbolHelp, .Example = AltSymbolHelp})

                defined.Add(New CommandHelpItem() With {.Key = Debug, .HelpText = "Run the software in debug mode - Shows extra options useful for debugging or for running utilities.  Also shows incomplete features being developed.", .Usage = Debug, .Example = Debug})
                defined.Add(New CommandHelpItem() With {.Key = Diagnostic, .HelpText = "Runs the software in debug mode and also provides additional information in the Actions Called debug window.", .Usage = Diagnostic, .Example = Diagnostic})

                defined.Add(New CommandHelpItem() With {.Key = LineClassCode, .HelpText = "Adds a tool to the switch ribbon to fix EWSD sets with no LCC.", .Usage = LineClassCode, .Example = LineClassCode})
                defined.Add(New CommandHelpItem() With {.Key = ShowMassSetDelete, .HelpText = "Shows a menu that gives the administrator options to mass-delete sets.", .Usage = ShowMassSetDelete, .Example = ShowMassSetDelete})

                defined.Add(New CommandHelpItem() With {.Key = NoNotify, .HelpText = $"Turns off system notifications.", .Usage = NoNotify, .Example = NoNotify})
                defined.Add(New CommandHelpItem() With {.Key = SafeMode, .HelpText = "Run cairs.net with no unfinished features and minimal startup tasks.", .Usage = SafeMode, .Example = SafeMode})
                Return defined
            End Function

            ''' <summary>
            ''' Each entry becomes its key, its help text, a "Usage:" line and an "Example:" line,
            ''' followed by a blank line that separates it from the next entry.
            ''' </summary>
            Public Shared Function GetHelpText() As String
                Dim defined = GetHelp()
                Dim sb As New StringBuilder
                sb.Append("Available commands (not case sensitive):  ")
                sb.Append(vbNewLine)
                For Each item In defined
                    sb.Append(item.Key)
                    sb.Append(vbNewLine)
                    sb.Append(item.HelpText)
                    sb.Append(vbNewLine)
                    sb.Append("Usage: ")
                    sb.Append(item.Usage)
                    sb.Append(vbNewLine)
                    sb.Append("Example: ")
                    sb.Append(item.Example)
                    sb.Append(vbNewLine)
                    sb.Append(vbNewLine)
                Next
                Return sb.ToString
            End Function
        End Class

        ''' <summary>
        ''' Private, so instances come only from ProcessCommandLine, which always runs DoProcess
        ''' before handing the object back.
        ''' </summary>
        Private Sub New()

        End Sub

        Public Function GetHelp() As List(Of CommandHelpItem)
            Return CommandArgs.GetHelp
        End Function

        Public Function GetHelpText() As String
            Return CommandArgs.GetHelpText
        End Function

        Public Shared Function ProcessCommandLine(cmdLineArgs As ReadOnlyCollection(Of String)) As CommandLineManager
            Dim o As New CommandLineManager
            o.DoProcess(cmdLineArgs)
            Return o
        End Function

        ''' <summary>
        ''' Arguments are handled strictly left to right. END is tested here, before ProcessItem, so
        ''' it stops the loop and never reaches key matching. Example: "debug cedcpath svc end safe"
        ''' sets Debug and LORVEBEXPath = "svc", and leaves SafeMode False.
        ''' </summary>
        Private Sub DoProcess(cmdLineArgs As ReadOnlyCollection(Of String))
            If cmdLineArgs.Any Then
                For Each item In cmdLineArgs
                    If item.ToUpper = CommandArgs.EndCommand Then
                        Exit For
                    End If
                    ProcessItem(item)
                Next
            End If

            Me.IsProcessed = True
        End Sub

        ''' <summary>
        ''' Holds the last recognised key in canonical form. It is Nothing until the first key is
        ''' seen, so unknown words before any key are dropped.
        ''' </summary>
        Private Property LastItem As String
        Private Sub ProcessItem(item As String)
            If String.IsNullOrEmpty(item) Then
                Return
            End If

            Dim match = CommandArgs.GetKeyMatch(item)

            If String.IsNullOrEmpty(match) Then
                'this is a non-matching item
                'if this follows a command that has a parameter
                'then this is the parameter
                Dim paramContext = LastItem
                ' Only CEDCPATH takes a value. LastItem is not cleared once the value is taken, so
                ' each later unknown word overwrites the path until another key appears: "CEDCPATH
                ' a b" leaves LORVEBEXPath = "b".
                Select Case paramContext
                    Case CommandArgs.LORVEBEXPath
                        Me.LORVEBEXPath = item
                    Case Else
                        'ignore
                End Select
            Else
                'keep track of the last item so we can examine parameters
                'that follow
                LastItem = match
                'This is a matching item.  Set command line properties here.
                Select Case match
                    Case CommandArgs.Help
                        UserNeedsHelp = True
                    Case CommandArgs.Debug
                        Debug = True
                    Case CommandArgs.Diagnostic
                        Diagnostic = True
                    Case CommandArgs.ShowMassSetDelete
                        ShowMassSetDelete = True
                    Case CommandArgs.LineClassCode
                        LineClassCode = True
                    Case CommandArgs.NoNotify
                        NoNotify = True
                    ' SAFE also turns on NoNotify; nothing in this class ever sets NoNotify back
                    ' to False.
                    Case CommandArgs.SafeMode
                        SafeMode = True
                        NoNotify = True
                End Select
            End If
        End Sub

        ''' <summary>
        ''' The parameterless form reads My.Application.CommandLineArgs, which holds the arguments
        ''' without the program path.
        ''' </summary>
        Public Shared Function ProcessCommandLine() As CommandLineManager
            Return ProcessCommandLine(My.Application.CommandLineArgs)
        End Function

        ''' <summary>
        ''' Returns True only when help was requested and its message box has been shown; otherwise
        ''' it applies the mode flags and returns False.
        ''' </summary>
        Public Function ExecuteCommandLine() As Boolean
            With Me
                ' With a debugger attached, Debug is forced on whatever the DEBUG argument said,
                ' unless SAFE was given, in which case it is forced off.
                If Debugger.IsAttached Then
                    Debug = Not .SafeMode
                End If

                WinController.DiagnosticMode = Diagnostic
                ' Diagnostic implies debug mode. The application data copy is read from
                ' WinController.DebugMode after it is set, so both hold the same value.
                WinController.DebugMode = Debug OrElse Diagnostic
                Unique.Framework.SystemSetting.Data.ApplicationData.DebugMode = WinController.DebugMode

                If .UserNeedsHelp Then
                    DisplayMessage.ShowMessage(.GetHelpText(), MsgBoxStyle.OkOnly, Nothing)
                    Return True
                End If
                Return False
            End With
        End Function

        Private Property IsProcessed As Boolean


        ''' <summary>
        ''' Stays Nothing unless CEDCPATH is followed by a word that is not itself a key.
        ''' </summary>
        Public Property LORVEBEXPath As String
        Public Property UserNeedsHelp As Boolean
        Public Property Diagnostic As Boolean
        Public Property Debug As Boolean
        Public Property LineClassCode As Boolean
        Public Property NoNotify As Boolean
        Public Property ShowMassSetDelete As Boolean
        Public Property WorkOffline As Boolean
        Public Property SafeMode As Boolean

    End Class
End Namespace
