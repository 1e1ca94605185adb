''' <summary>
''' Holds four string names describing one mapped property: property, transfer, function, column.
''' </summary>
Public Interface IPropertyMapper
    Property PropertyName() As String
    Property TransferName() As String
    Property TransferFunction() As String
    Property ColumnName() As String
End Interface
