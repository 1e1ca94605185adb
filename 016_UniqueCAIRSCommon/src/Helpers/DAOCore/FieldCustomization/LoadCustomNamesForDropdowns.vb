' Replaces column captions in dropdown tables with custom display names. Each public overload
' opens one LoadCustomNames and shares it across every table and column it handles, so the lookup
' command is built only once. Column names stay the same; only captions change.
Namespace Helpers.DAOCore.FieldCustomization
Public Class LoadCustomNamesForDropdowns


    Public Shared Sub DoLookup(ByVal ds As DataSet)
        Using objLookup As New LoadCustomNames
            ' Dropdown tables are recognised by the name prefix that DropDownTableName produces
            ' for an empty name, and all other tables in the set are skipped.
            Dim prefix As String = Unique.CAIRS.Common.Display.Properties.DropDownTableName(String.Empty)
            For Each curTable As DataTable In ds.Tables
                If Not curTable.TableName.StartsWith(prefix) Then Continue For
                DoLookup(curTable, objLookup)
            Next
        End Using

    End Sub

    Public Shared Sub DoLookup(ByVal dt As DataTable)
        Using objLookup As New LoadCustomNames
            DoLookup(dt, objLookup)
        End Using

    End Sub

    Private Shared Sub DoLookup(ByVal dt As DataTable, ByVal objLookup As LoadCustomNames)
        For Each curColumn As DataColumn In dt.Columns
            ' The key and value columns keep their captions, and every other column gets a lookup.
            Select Case curColumn.ColumnName
                Case "ValueKEY"
                    Continue For
                Case "DataVALUE"
                    Continue For
                Case Else
                    curColumn.Caption = objLookup.LookupFieldName(curColumn.ColumnName)
            End Select
        Next

    End Sub

End Class
End Namespace
