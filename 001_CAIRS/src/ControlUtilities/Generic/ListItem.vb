' Pairs a display caption with any value for list controls; ToString returns the caption, so the
' control shows it.
Namespace ControlUtilities.Generic
Public Class ListItem
    Public DisplayText As String
    Public Value As Object

    Public Sub New(ByVal p_DisplayText As String, ByVal p_Value As Object)
        DisplayText = p_DisplayText
        Value = p_Value
    End Sub
    Public Sub New()

    End Sub

    Public Overrides Function ToString() As String
        Return DisplayText
    End Function
End Class
End Namespace
