Imports System.Runtime.CompilerServices

''' <summary>
''' The custom filters of a schema: the fields whose relationship filter names a custom filter
''' table (DBField.SchemaRelationshipFilter.CustomFilterTable).
''' </summary>
Public Module ClsDataDefinitionFilters

    ''' <summary>
    ''' The schema's fields filtered by the custom filter of the given table, in field order; an
    ''' empty list when no field names it.
    ''' </summary>
    <Extension()>
    Public Function Filters(ByVal schema As IClsDataDefinition, ByVal customFilterTable As String) As List(Of DBField)
        Dim result As New List(Of DBField)
        For Each field As DBField In schema.DataFields
            If field.SchemaRelateFilter IsNot Nothing AndAlso String.Equals(field.SchemaRelateFilter.CustomFilterTable, customFilterTable, StringComparison.OrdinalIgnoreCase) Then
                result.Add(field)
            End If
        Next
        Return result
    End Function

End Module
