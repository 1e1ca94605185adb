' Case-insensitive lookup of the column names a DTO type declares through Column attributes. The
' set is built once in the constructor and queried through the default HasField property.
Imports System.Reflection
Imports Unique.Utilities

Namespace DTO.Reflection
    Public Class AllowedFieldsList
        Sub New(ByVal masterDTOType As Type)
            Dim dtProperties() As PropertyInfo = masterDTOType.GetProperties()

            HsPropertyNames = New HashSet(Of String)

            Dim attHelper As New Root.Reflection.AttributeHelper(Of Utilities.DTO.Reflection.ColumnAttribute)

            For Each dtoProperty As PropertyInfo In dtProperties
                Dim dtoColumn As Utilities.DTO.Reflection.ColumnAttribute = attHelper.GetNullAttributeForOptionInfer
                If attHelper.TryGetAttributeFromProperty(dtoProperty, dtoColumn) Then
                    ' Names are stored lower-cased and HasField lower-cases its argument, so
                    ' "OrderId" and "ORDERID" match. Duplicate column names collapse into one
                    ' entry. Passing Nothing to HasField fails on ToLower.
                    HsPropertyNames.Add(dtoColumn.ColumnName.ToLower())  'Setup to not be case sensitive
                End If
            Next
        End Sub

        Private Property HsPropertyNames() As HashSet(Of String)

        Default Public ReadOnly Property HasField(ByVal fieldName As String) As Boolean
            Get
                Return HsPropertyNames.Contains(fieldName.ToLower)
            End Get
        End Property
    End Class
End Namespace
