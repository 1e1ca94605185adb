' Defines cell border styles numbered 0 to 4 in declaration order and stored as a Byte, and wraps
' the enum type in a DBField.DropdownManagerClass.
Imports Unique.Utilities

Namespace Def.UIConcepts.Grid
Public Class Border

    Public Enum Style As Byte
        None
        SingleLine
        DoubleLine
        Medium
        Dashed = 4
    End Enum

    Public Shared Function DropdownStyle() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(Style))
    End Function


End Class
End Namespace
