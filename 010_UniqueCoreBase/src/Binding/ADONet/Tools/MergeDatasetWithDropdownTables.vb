' Merges the tables of one DataSet into another and handles dropdown tables separately. A table
' missing from the target is copied in whole. An existing table whose name starts with the
' dropdown prefix and that has a ValueKEY column gains only rows whose ValueKEY text is not
' already present, with IndexByColumn serving as a string hash index. Any other existing table
' goes through DataSet.Merge.
Imports System.Data
#Disable Warning IDE0130 ' Namespace hat nicht die erwartete Struktur
Namespace Binding.ADONet.Tools
#Enable Warning IDE0130 ' Namespace hat nicht die erwartete Struktur
#Disable Warning IDE1006 ' Naming Styles
    Public Class MergeDatasetWithDropdownTables
#Enable Warning IDE1006 ' Naming Styles


        Public Sub Merge(ByVal dsOriginal As DataSet, ByVal dsAdded As DataSet)
            For Each Table As DataTable In dsAdded.Tables
                Merge(dsOriginal, Table)
            Next
        End Sub

        Public Sub Merge(ByVal dsOriginal As DataSet, ByVal dtAdded As DataTable)
            ' DropDownTableName of an empty name yields just the prefix that every dropdown table
            ' name starts with.
            Dim dropdownPrefix As String = Properties.DropDownTableName(String.Empty)
            If Not dsOriginal.Tables.Contains(dtAdded.TableName) Then
                ' Copy is needed because a DataTable can belong to only one DataSet, and adding
                ' dtAdded itself would fail while it still sits in dsAdded.
                dsOriginal.Tables.Add(dtAdded.Copy)
            Else
                If Merge_IsDropdownTable(dtAdded, dropdownPrefix) Then
                    Merge_UpdateDropdownTable(dsOriginal, dtAdded)
                Else
                    dsOriginal.Merge(dtAdded)
                End If
            End If
        End Sub

        Private Function Merge_IsDropdownTable(ByVal dt As DataTable, ByVal dropdownPrefix As String) As Boolean
            Return dt.TableName.StartsWith(dropdownPrefix) AndAlso dt.Columns.Contains("ValueKEY")
        End Function

        Private Sub Merge_UpdateDropdownTable(ByVal dsOriginal As DataSet, ByVal dtAdded As DataTable)
            Dim dtDropdownOriginal As DataTable = dsOriginal.Tables(dtAdded.TableName)
            Dim indexBy As IndexByColumn = IndexByValueKey(dtDropdownOriginal)
            Dim valueKeycolumn As DataColumn = GetValueKeyColumn(dtAdded)
            For Each DataRow As DataRow In dtAdded.Rows
                Dim thisValueKey As String = Utilities.StringManip.ObjectToString(DataRow(valueKeycolumn))
                ' The added row's key also goes into the index, so duplicates within dtAdded are
                ' imported once. For example, original keys 1,2 and added keys 2,3,3 import only
                ' one row, with key 3.
                If indexBy.AddValueToIndex(thisValueKey) Then
                    'ValueKey of this row doesn't exist in the original DataTable. Import this row.
                    dtDropdownOriginal.ImportRow(DataRow)
                End If
            Next
            ' Marks all rows of the target dropdown table as unchanged, including rows that were
            ' already modified before the merge.
            dtDropdownOriginal.AcceptChanges()
        End Sub

        Private Function IndexByValueKey(ByVal dtDrop As DataTable) As IndexByColumn
            Dim returnIndexBy As New IndexByColumn
            returnIndexBy.IndexTableByColumn(dtDrop, GetValueKeyColumn(dtDrop))
            Return returnIndexBy
        End Function

        Private Function GetValueKeyColumn(ByVal dtDrop As DataTable) As DataColumn
            Return dtDrop.Columns("ValueKEY")
        End Function


    End Class

    Public Class IndexByColumn
        Private m_hsIndex As Generic.HashSet(Of String)

        Public Sub IndexTableByColumn(ByVal dt As DataTable, ByVal keyColumn As String)
            IndexTableByColumn(dt, dt.Columns(keyColumn))
        End Sub

        ''' <summary>
        ''' Rebuilds the index from scratch on every call. It must run before AddValueToIndex or
        ''' KeyExists, which use the hash set created here.
        ''' </summary>
        Public Sub IndexTableByColumn(ByVal dt As DataTable, ByVal keyColumn As DataColumn)
            m_hsIndex = New Generic.HashSet(Of String)
            For Each dr As DataRow In dt.Rows
                Dim strKeyvalue As String = Utilities.StringManip.ObjectToString(dr(keyColumn))
                AddValueToIndex(strKeyvalue)
            Next
        End Sub

        Public Function AddValueToIndex(ByVal newValue As String) As Boolean
            'Returns true if value did not exist in the hashset and was added
            'False if value exists in the hashset
            Return m_hsIndex.Add(newValue)
        End Function

        Public Function KeyExists(ByVal key As String) As Boolean
            Return m_hsIndex.Contains(key)
        End Function

    End Class



End Namespace
