' Abstract base that gives billing history tables a shared schema identity. Category and library
' name are both the fixed text "BillingHistory", and the product list comes from
' ProductName.BillingHistoryOnly. Derived tables build their version-stamp field through the one
' protected helper.
Namespace Schema
    Public MustInherit Class BaseBillHistoryTable
        Implements IClsProductSchema

        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return "BillingHistory"
            End Get
        End Property

        Public ReadOnly Property LibraryName As String
            Get
                Return "BillingHistory"
            End Get
        End Property

        ''' <summary>
        ''' An array of the products used by this interface. Returns Nothing if UsedByAll is True.
        ''' </summary>
        Public ReadOnly Property ProductList As System.Collections.Generic.List(Of String) Implements IClsProductSchema.ProductList
            Get
                Return ProductName.BillingHistoryOnly
            End Get
        End Property

        ''' <summary>
        ''' The derived class passes its own table name, so the general VersionStamp definition
        ''' builds the field from its setting for that table.
        ''' </summary>
        Protected Function CreateVersionStampField(ByVal p_tableName As String) As Utilities.DBField
            Return Definition.General.VersionStamp.CreateFieldBySetting(p_tableName)

        End Function

    End Class
End Namespace
