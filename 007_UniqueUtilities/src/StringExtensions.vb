Imports System.Runtime.CompilerServices

''' <summary>
''' String helpers that read as methods of the string, for the callers that write
''' text.RemoveUnderscoresFromText() or call it without naming StringManip.
''' </summary>
Public Module StringExtensions

    ''' <summary>
    ''' The text with its underscores shown as spaces, as StringManip.RemoveUnderscoresFromText
    ''' gives it.
    ''' </summary>
    <Extension()>
    Public Function RemoveUnderscoresFromText(text As String) As String
        Return StringManip.RemoveUnderscoresFromText(text)
    End Function

    ''' <summary>
    ''' The variable name spaced out for display, as StringManip.FormatVariableNameForDisplay gives it.
    ''' </summary>
    <Extension()>
    Public Function FormatVariableNameForDisplay(variableName As String) As String
        Return StringManip.FormatVariableNameForDisplay(variableName)
    End Function

End Module
