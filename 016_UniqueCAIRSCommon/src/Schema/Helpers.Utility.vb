' Builds DataTables from schema definitions.

Namespace Schema.Helpers

    Public Class Utility

        ''' <summary>Returns an empty table named after the schema with one column per field.</summary>
        Public Shared Function GetDataTableFromSchema(ByVal schema As IClsDataDefinition, Optional ByVal ignoreFieldLengths As Boolean = False, Optional ByVal skipCalculatedFields As Boolean = False) As DataTable
            Dim newTable As New DataTable(schema.TableOrViewName)
            For Each schemaField As DBField In schema.DataFields
                GetDataTableFromSchema_AddColumn(newTable, schemaField, ignoreFieldLengths, skipCalculatedFields)
            Next
            Return newTable
        End Function

        ''' <summary>Adds the column for one field; a calculated field is left out (Nothing) when skipCalculatedFields is set.</summary>
        Public Shared Function GetDataTableFromSchema_AddColumn(ByVal table As DataTable, ByVal schemaField As DBField, ByVal ignoreFieldLengths As Boolean, ByVal skipCalculatedFields As Boolean) As DataColumn
            If skipCalculatedFields AndAlso Not String.IsNullOrEmpty(schemaField.Formula) Then Return Nothing
            Dim newColumn As New DataColumn(schemaField.NameInView, schemaField.DataType)
            If Not ignoreFieldLengths AndAlso schemaField.DataType Is GetType(String) AndAlso schemaField.MaxLength > 0 Then
                newColumn.MaxLength = schemaField.MaxLength
            End If
            table.Columns.Add(newColumn)
            Return newColumn
        End Function

    End Class

End Namespace
