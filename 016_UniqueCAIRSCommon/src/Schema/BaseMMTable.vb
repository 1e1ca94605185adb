' Supplies derived table definitions with shared product metadata: a fixed category string, a
' fixed library name and a product list taken from ProductName, plus a helper that builds a
' version-stamp field for a given table name.
Namespace Schema
Public MustInherit Class BaseMMTable
    Implements IClsProductSchema

    Public ReadOnly Property Category() As String Implements IClsBetaSchema.Category
        Get
            Return "MoraleMinder"
        End Get
    End Property

    Public ReadOnly Property LibraryName() As String
        Get
            Return "MoraleMinderModel"
        End Get
    End Property

    Public ReadOnly Property ProductList() As System.Collections.Generic.List(Of String) Implements IClsProductSchema.ProductList
        Get
            Return ProductName.MoraleMinderOnly
        End Get
    End Property

    Protected Function CreateVersionStampField(ByVal p_tableName As String) As Utilities.DBField
        Return Definition.General.VersionStamp.CreateFieldBySetting(p_tableName)
    End Function


End Class
End Namespace
