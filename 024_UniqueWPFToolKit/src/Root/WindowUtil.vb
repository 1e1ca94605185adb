' Puts a window just left of a control: a control at (500,200) and a width of 300 give Left 200,
' Top 200.
Imports System.Windows

Namespace Root
Public Class WindowUtil

  Public Shared Sub PositionToLeft(frm As Window, cnt As Media.Visual)

    Dim screenLocation As Point = cnt.PointToScreen(New Point(0, 0))

    frm.Left = screenLocation.X - frm.Width
    frm.Top = screenLocation.Y

  End Sub

End Class
End Namespace
