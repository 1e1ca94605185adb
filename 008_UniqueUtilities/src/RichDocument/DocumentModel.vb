' Root of the document model: an ordered list of top-level blocks, which DocumentStack fills
' through AddChild while a document is read.
Namespace RichDocument
Public class DocumentModel
    Implements IDocumentModel,IBlockContainter,IParentElement
    
    #Region "Document Model Items"
    Public ReadOnly Property Blocks As IList(Of IBlockModel) Implements IDocumentModel.Blocks, IBlockContainter.Blocks
        Get
            Return m_blocks
        End Get
    End Property
    Private ReadOnly m_blocks As List(Of IBlockModel) = New list(Of IBlockModel)

    #End Region
    
    ''' <summary>
    ''' Children must be block models; anything else fails the cast.
    ''' </summary>
    Friend sub AddChild(child As IDocumentElement) Implements IParentElement.AddChild
        Blocks.Add(CType(child, IBlockModel))
    End sub
    
    
End class
End Namespace
