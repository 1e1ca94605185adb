' Builds, from a DataSet, a per-column map from stored key values to display values, taken from
' the set's drop-down tables, and stores that map in the DataSet's extended properties. Later
' callers can then translate keys without those tables. SetDropDownLookupHelperObjectInDataSet
' constructs the instance, which scans every non-drop-down table once, and can then strip the
' drop-down tables. The shared GetDropDownValueForKey reads the stored instance back. The map is
' filled only at construction, so rows changed afterwards are not reflected.
Imports System.Data

Public Class DropDownLookupHelper

    Public Const DROP_DOWN_LOOKUP_HELPER_OBJECT_KEY As String = "DROP_DOWN_LOOKUP_HELPER_OBJECT"

    ''' <summary>
    ''' The helper is built before any tables are removed because its constructor reads them;
    ''' reversing the order would leave every lookup empty. Any helper already stored under the key
    ''' is replaced.
    ''' </summary>
    Public Shared Sub SetDropDownLookupHelperObjectInDataSet(ByRef ds As DataSet, Optional ByVal p_isRemoveDropDownTables As Boolean = False, Optional ByVal p_IsRecordOriginalValues As Boolean = True)
        ds.ExtendedProperties(DROP_DOWN_LOOKUP_HELPER_OBJECT_KEY) = New DropDownLookupHelper(ds, p_IsRecordOriginalValues)
        If p_isRemoveDropDownTables Then
            DoRemoveDropDownTables(ds)
        End If
    End Sub

    ''' <summary>
    ''' Throws only when no helper is stored; an unknown column or key returns Nothing.
    ''' </summary>
    Public Shared Function GetDropDownValueForKey(ByVal ds As DataSet, ByVal columnName As String, ByVal key As String) As String
        If Not IsDropDownLookupHelperPresent(ds) Then
            Throw New Exception("DropDownLookupHelper not found. Invoke SetDropDownLookupHelperObjectInDataSet() before calling GetDropDownValueForKey()")
        End If
        Return CType(ds.ExtendedProperties(DROP_DOWN_LOOKUP_HELPER_OBJECT_KEY), DropDownLookupHelper).GetDropDownValueForKey(columnName, key)
    End Function

    Private Shared Sub DoRemoveDropDownTables(ByRef ds As DataSet)
        ' Walks backwards so RemoveAt does not shift the indexes of tables still to be visited.
        For i As Integer = ds.Tables.Count - 1 To 0 Step -1
            If ds.Tables(i).TableName.StartsWith(Display.Properties.DropDownTableName(String.Empty)) Then
                ds.Tables.RemoveAt(i)
            End If
        Next
    End Sub

    Public Shared Function IsDropDownLookupHelperPresent(ByVal ds As DataSet) As Boolean
        Return ds.ExtendedProperties.ContainsKey(DROP_DOWN_LOOKUP_HELPER_OBJECT_KEY) AndAlso TypeOf (ds.ExtendedProperties(DROP_DOWN_LOOKUP_HELPER_OBJECT_KEY)) Is DropDownLookupHelper
    End Function

    ''' <summary>
    ''' Unlike the shared GetDropDownValueForKey, this does not check presence: a missing entry
    ''' yields Nothing, and a value of another type makes the cast fail.
    ''' </summary>
    Public Shared Function GetDropDownLookupHelper(ds As DataSet) As DropDownLookupHelper
        Return CType(ds.ExtendedProperties(DROP_DOWN_LOOKUP_HELPER_OBJECT_KEY), DropDownLookupHelper)
    End Function

    ''' <summary>
    ''' Maps column name to an inner map of key text to display text. It is keyed by column name
    ''' alone, so same-named columns in different tables share one inner map.
    ''' </summary>
    Private m_dictColumnContainer As New Generic.Dictionary(Of String, Generic.Dictionary(Of String, String))
    Private m_IsRecordOriginalValues As Boolean

    Public Sub New(ds As DataSet, Optional ByVal p_IsRecordOriginalValues As Boolean = True)
        m_IsRecordOriginalValues = p_IsRecordOriginalValues
        Call DoConstructDictionary(ds)
    End Sub

    Private Sub DoConstructDictionary(ds As DataSet)
        Dim dictDropDownDataView As Generic.Dictionary(Of String, DataView) = GetDropDownDataViewDictionaryFromDataSet(ds)
        For Each tbl As System.Data.DataTable In ds.Tables
            If Not tbl.TableName.StartsWith(Display.Properties.DropDownTableName(String.Empty)) Then
                For Each rw As Data.DataRow In tbl.Rows
                    ' Deleted rows are skipped because reading their current values throws.
                    If rw.RowState <> DataRowState.Deleted Then
                        For Each col As DataColumn In tbl.Columns
                            Dim dv As DataView = Nothing
                            If dictDropDownDataView.TryGetValue(Display.Properties.DropDownTableName(col.ColumnName), dv) Then
                                LookupAndAddKey(dv, col, rw(col))
                                ' Recording the pre-edit value as well keeps the display text of a
                                ' changed value available; a column changed from 3 to 4 yields
                                ' entries for both "3" and "4".
                                If m_IsRecordOriginalValues AndAlso rw.HasVersion(DataRowVersion.Original) Then
                                    LookupAndAddKey(dv, col, rw.Item(col, DataRowVersion.Original))
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub

    Private Sub LookupAndAddKey(ByVal dv As Data.DataView, ByVal dc As System.Data.DataColumn, ByVal key As Object)
        ' Find relies on the view being sorted by ValueKEY and returns -1 when no row matches, in
        ' which case nothing is added. Keys are stored as text, so an integer key 3 must later be
        ' requested as "3".
        Dim index As Integer = dv.Find(key)
        If index <> -1 Then
            AddToDictionary(dc.ColumnName, Convert.ToString(key), Convert.ToString(dv.Item(index)("DataVALUE")))
        End If
    End Sub

    Public Shared Function GetDropDownDataViewDictionaryFromDataSet(ds As DataSet) As Generic.Dictionary(Of String, DataView)
        Dim dict As New Generic.Dictionary(Of String, DataView)
        For Each tbl As DataTable In ds.Tables
            If tbl.TableName.StartsWith(Display.Properties.DropDownTableName(String.Empty)) Then
                ' Sorting on ValueKEY is what lets LookupAndAddKey use DataView.Find; CurrentRows
                ' leaves deleted drop-down rows out.
                Dim dv As New DataView(tbl, String.Empty, "ValueKEY", DataViewRowState.CurrentRows)
                dict.Add(tbl.TableName, dv)
            End If
        Next
        Return dict
    End Function

    Private Sub AddToDictionary(ByVal columnName As String, ByVal key As String, ByVal value As String)
        Dim dictValue As Generic.Dictionary(Of String, String) = Nothing
        If Not m_dictColumnContainer.TryGetValue(columnName, dictValue) Then
            dictValue = New Generic.Dictionary(Of String, String)
            m_dictColumnContainer.Add(columnName, dictValue)
        End If
        ' The first value seen for a key wins; later duplicates from other rows or tables are
        ' ignored rather than raising.
        If Not dictValue.ContainsKey(key) Then
            dictValue.Add(key, value)
        End If
    End Sub

    Public Function GetDropDownValueForKey(ByVal columnName As String, ByVal key As String) As String
        Dim dictValue As Generic.Dictionary(Of String, String) = Nothing
        Dim ret As String = Nothing
        If m_dictColumnContainer.TryGetValue(columnName, dictValue) AndAlso dictValue.TryGetValue(key, ret) Then
            Return ret
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' True only when at least one value of the column matched a drop-down row, not merely when a
    ''' drop-down table exists for it.
    ''' </summary>
    Public Function IsColumnDropDownLookupPresent(ByVal columnName As String) As Boolean
        Return m_dictColumnContainer.ContainsKey(columnName)
    End Function

End Class
