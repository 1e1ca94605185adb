' Bulleted and numbered lists share one shape, an ordered list of items. They differ only by
' class, which the converters test to pick bullets or numbers.
Namespace RichDocument
Public class BulletedListModel 
    Implements IListModel,IParentElement
    #Region "Document Model Items"
    Public ReadOnly Property Items As List(Of ListItemModel) Implements IListModel.Items
        Get
            Return m_items
        End Get
    End Property
    Private ReadOnly m_items As List(Of ListItemModel) = New list(Of ListItemModel)
    #End Region
    
    ''' <summary>
    ''' Only ListItemModel children are accepted; a paragraph or text added straight to a list fails
    ''' the cast.
    ''' </summary>
    Friend sub AddChild(child As IDocumentElement) Implements IParentElement.AddChild
        Items.Add(CType(child, ListItemModel))
    End sub
    
End class


Public class NumberedListModel 
    Implements IListModel,IParentElement
    #Region "Document Model Items"
    Public ReadOnly Property Items As List(Of ListItemModel) Implements IListModel.Items
        Get
            Return m_items
        End Get
    End Property
    Private ReadOnly m_items As List(Of ListItemModel) = New list(Of ListItemModel)
    #End Region
    
    Friend sub AddChild(child As IDocumentElement) Implements IParentElement.AddChild
        Items.Add(CType(child, ListItemModel))
    End sub
    
End class
End Namespace
