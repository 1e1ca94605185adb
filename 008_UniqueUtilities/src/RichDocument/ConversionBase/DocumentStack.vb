Namespace RichDocument.ConversionBase
Public Class DocumentStack
    Public ReadOnly Document As IDocumentModel
    Private ReadOnly Stk As Stack(Of IDocumentElement)

    Public Sub New()
        Stk = New Stack(Of IDocumentElement)
        Dim rootElement As New DocumentModel()
        Stk.Push(rootElement)
        Document = rootElement
    End Sub

    ''' <summary>
    ''' The top element must be an IParentElement, so a TextModel on top makes the cast throw. The
    ''' child is attached before it is pushed, so it becomes the parent for the next AddChild.
    ''' </summary>
    Public Sub AddChild(child as IDocumentElement)
		Dim parent as IParentElement = CType(Stk.Peek(), IParentElement)
		parent.AddChild(child)
        Stk.Push(child)
    End Sub

    public Sub EndElement()
        'Remove the current parent from the stack as a correct conversion will no longer use it.
        Stk.Pop()
    End Sub
End Class
End Namespace
