' A list item holding its own ordered blocks, so an item can contain paragraphs and nested lists;
' AddChild accepts only block models.
Namespace RichDocument
Public Class ListItemModel
    Implements IBlockContainter,IParentElement
    #Region "Document Model Items"
    Public ReadOnly Property Blocks As IList(Of IBlockModel) Implements IBlockContainter.Blocks
        Get
            Return m_blocks
        End Get
    End Property
    Private ReadOnly m_blocks As List(Of IBlockModel) = New list(Of IBlockModel)

    #End Region
    
    Friend sub AddChild(child As IDocumentElement) Implements IParentElement.AddChild
        Blocks.Add(CType(child, IBlockModel))
    End sub
    
End Class
End Namespace
