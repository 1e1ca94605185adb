Namespace RichDocument
''' <summary>
''' An Element which contains other elements
''' </summary>
Public Interface IParentElement
    Inherits IDocumentElement

    ''' <summary>
    ''' Nests a child element. The parent is itself an IDocumentElement.
    ''' </summary>
    Sub AddChild(ByVal child As IDocumentElement)

End Interface
End Namespace
