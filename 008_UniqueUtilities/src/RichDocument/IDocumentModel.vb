Namespace RichDocument
''' <summary>
''' Any element of a rich document: the document, a block, an inline, a list or a list item.
''' </summary>
Public Interface IDocumentElement
End Interface

''' <summary>
''' A whole document: the blocks at its top level.
''' </summary>
Public Interface IDocumentModel
    ReadOnly Property Blocks() As IList(Of IBlockModel)
End Interface

''' <summary>
''' A block of a document or list item: a paragraph or a list.
''' </summary>
Public Interface IBlockModel
    Inherits IDocumentElement
End Interface

''' <summary>
''' A run of text inside a paragraph.
''' </summary>
Public Interface IInlineModel
    Inherits IDocumentElement
End Interface
End Namespace
