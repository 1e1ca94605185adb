Namespace Schema
    ''' <summary>
    ''' Base class for SharedModel tables. The product list is ProductName.AllProducts, so these
    ''' tables belong to every product.
    ''' </summary>
    Public MustInherit Class BaseSharedTable
        Implements IClsProductSchema

        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return "SharedModel"
            End Get
        End Property

        Public ReadOnly Property LibraryName As String
            Get
                Return "SharedModel"
            End Get
        End Property

        ''' <summary>
        ''' An array of the products used by this interface. Returns Nothing if UsedByAll is True.
        ''' </summary>
        Public ReadOnly Property ProductList As System.Collections.Generic.List(Of String) Implements IClsProductSchema.ProductList
            Get
                Return ProductName.AllProducts
            End Get
        End Property

    End Class
End Namespace
