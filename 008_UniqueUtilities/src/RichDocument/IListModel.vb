Namespace RichDocument
''' <summary>
''' Represents the List/ListItem Control 
''' </summary>
Public Interface IListModel
    Inherits IBlockModel

    ''' <summary>
    ''' Exposes the concrete List type, so implementers must return List(Of ListItemModel).
    ''' </summary>
    ReadOnly Property Items() As List(Of ListItemModel)

End Interface


End Namespace
