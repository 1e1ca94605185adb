' Describes a rectangle of grid cells by its edge indexes. IsValid only checks that all four are 0
' or more, so TopRow 5 with BottomRow 2 still passes. IsSingleCell holds for 3, 3, 3, 3.
Namespace Def.UIConcepts.Grid
Public Class RowColumnRange
    Public TopRow As Integer
    Public LeftCol As Integer
    Public BottomRow As Integer
    Public RightCol As Integer

    Public ReadOnly Property IsValid As Boolean
        Get
            Return (Me.TopRow >= MinIndex AndAlso Me.LeftCol >= MinIndex AndAlso Me.BottomRow >= MinIndex AndAlso Me.RightCol >= MinIndex)
        End Get
    End Property

    Private ReadOnly Property MinIndex As Integer
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property IsSingleCell As Boolean
        Get
            Return TopRow = BottomRow AndAlso LeftCol = RightCol
        End Get
    End Property

End Class
End Namespace
