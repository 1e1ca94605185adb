' Defines a procedure that sets a named column to getdate() on the row of a named table whose
' [GUID] matches, by building an UPDATE string and running it with EXEC. Table and column pass
' through QUOTENAME, and the GUID through REPLACE, which doubles char(39), the single quote. So
' ('x', 'Orders', 'Updated') runs "UPDATE [Orders] SET [Updated] = getdate() WHERE [GUID] = 'x'".
Imports Unique.Utilities.Extensions
Imports System.Text

Namespace Schema
    Partial Public NotInheritable Class StoredProcedure
        Public Class UpdateDateTimeFieldToNow
            Inherits StoredProcedureBase(Of Params)

            Public Enum Params
                guid
                tableName
                columnName
            End Enum

            Protected Overrides Sub FillStoredProcedureParameterCollection()
                Me.Parameters.Add(New StoredProcedureParameter(PN(Params.guid), SqlDbType.NVarChar, 36))
                Me.Parameters.Add(New StoredProcedureParameter(PN(Params.tableName), SqlDbType.NVarChar, 50))
                Me.Parameters.Add(New StoredProcedureParameter(PN(Params.columnName), SqlDbType.NVarChar, 50))
            End Sub

            Protected Overrides Function GetStoredProcedureStatements() As String
                Dim stringBuilder As New StringBuilder
                ' No length is given, so @sql is NVarChar(255) by default. The statements are
                ' separated only by spaces.
                stringBuilder.Append(GetDeclareVariable("sql", SqlDbType.NVarChar) & " ")

                Dim value = "'UPDATE ' + QUOTENAME(" & PN(Params.tableName, True) & ") + ' SET ' + QUOTENAME(" & PN(Params.columnName, True) _
                    & ") + ' = getdate() WHERE [GUID] = ' + char(39) + REPLACE(" & PN(Params.guid, True) & ", char(39), char(39) + char(39)) + char(39)"

                stringBuilder.Append(GetSetVariable("sql", value) & " ")
                stringBuilder.Append(GetExecStatement("@sql"))
                Return stringBuilder.ToString

            End Function

            Public Overrides ReadOnly Property ProcedureName() As String
                Get
                    Return "UpdateDateTimeFieldToNow"
                End Get
            End Property
        End Class

    End Class
End Namespace
