Namespace Schema
''' <summary>
''' A table that belongs to products: it is created when one of its products is installed, whatever
''' the beta list says.
''' </summary>
Public Interface IClsProductSchema
    Inherits IClsBetaSchema
    ReadOnly Property ProductList() As System.Collections.Generic.List(Of String)
End Interface
End Namespace
