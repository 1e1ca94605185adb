' Holds one object given to the constructor and hands it back unchanged through DragObject for
' drag-and-drop code.
Namespace DragDrop
    Public Class SourceData
        Protected m_dragSource As Object
        Public Sub New(ByVal p_dragSource As Object)
            Me.m_dragSource = p_dragSource
        End Sub
        Public ReadOnly Property DragObject() As Object
            Get
                Return Me.m_dragSource
            End Get
        End Property
    End Class
End Namespace
