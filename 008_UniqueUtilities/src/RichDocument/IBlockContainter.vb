Namespace RichDocument
''' <summary>
''' Represents a class which contains Blocks in its member variable
''' </summary>
Public Interface IBlockContainter
    ''' <summary>
    ''' ReadOnly only removes the setter. The returned list itself can still be changed.
    ''' </summary>
    ReadOnly Property Blocks() As IList(Of IBlockModel)
End Interface
End Namespace
