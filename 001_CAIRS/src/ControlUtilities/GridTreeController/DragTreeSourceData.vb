' Carries the grid rows being dragged, the drag source (handed to the base SourceData constructor)
' and a UniqueRowManager, so drop handling can read all three from one object.
Imports Infragistics.Win.UltraWinGrid

Namespace ControlUtilities.GridTreeController
    Public Class DragTreeSourceData : Inherits Unique.Utilities.DragDrop.SourceData
        Private m_dragRows As UltraGridRow()
        Private m_rowManager As UniqueRowManager

        Public Sub New(ByVal p_dragRows As UltraGridRow(), ByVal p_dragSource As Object, ByVal p_rowManager As UniqueRowManager)
            MyBase.New(p_dragSource)
            ' The array reference is kept as passed, so DragRows returns the caller's array.
            m_dragRows = p_dragRows
            m_rowManager = p_rowManager
        End Sub

        Public ReadOnly Property DragRows() As UltraGridRow()
            Get
                Return m_dragRows
            End Get
        End Property

        Public ReadOnly Property RowManager() As UniqueRowManager
            Get
                Return m_rowManager
            End Get
        End Property
    End Class
End Namespace
