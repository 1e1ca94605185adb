' Lists search columns; Contains(String) looks first for an exact name match, then scans again
' ignoring case, so "name" finds "Name".
Namespace Search
Public Class SearchColumnList
  Inherits List(Of SearchColumn)

  Public Overloads Function Contains(columnName As String) As Boolean
    For Each col As SearchColumn In Me
      If col.ColumnName = columnName Then
        Return True
      End If
    Next
    For Each col As SearchColumn In Me
      If String.Compare(col.ColumnName, columnName, True) = 0 Then
        Return True
      End If
    Next
    Return False
  End Function

End Class
End Namespace
