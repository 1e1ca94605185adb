Namespace Schema
    ''' <summary>
    ''' Base class for security tables. Here the category "Security" and the library "SecurityModel"
    ''' differ, while the other base classes use one value for both.
    ''' </summary>
    Public MustInherit Class BaseSecurityTable
        Implements IClsProductSchema


        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return "Security"
            End Get
        End Property

        Public ReadOnly Property LibraryName As String
            Get
                Return "SecurityModel"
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
