' Builds a reduced copy of a ModelState's "DataSet" entry in which the first table is rebuilt so
' that each dropdown column is followed by a "<column>_Display" string column holding the
' looked-up text. The constructor does all the work once, and the results are then read from
' NewModelState, OriginalDataSet and NewDataSet. The private steps share state through those
' properties and must run in order: take OriginalDataSet from the model state, drop tables whose
' names contain "Dropdown", then rebuild table 0 into NewDataSet. OriginalDataSet is the same
' object stored in the incoming model state, so removing tables changes that dataset in place.
Imports System.Data
Imports Unique.Utilities
Imports Unique.Utilities.DataSetHelper
Public Class CompressAndSerializeModelState
    Private m_NewModelState As ModelState
    Private m_SerializedModelState As Byte()
    ''' <summary>
    ''' Holds the dataset taken from the incoming model state, trimmed in place by
    ''' RemoveExtraTablesFromDataSet and used for the lookups.
    ''' </summary>
    Private m_OriginalDataSet As DataSet
    ''' <summary>
    ''' Receives only the rebuilt first table; no other table of the original is carried over.
    ''' </summary>
    Private m_NewDataSet As DataSet

    Public Property NewModelState() As ModelState
        Get
            Return m_NewModelState
        End Get
        Set(ByVal Value As ModelState)
            m_NewModelState = Value
        End Set
    End Property

    Public Property SerializedModelState() As Byte()
        Get
            Return m_SerializedModelState
        End Get
        Set(ByVal Value As Byte())
            m_SerializedModelState = Value
        End Set
    End Property

    Public Property OriginalDataSet() As DataSet
        Get
            Return m_OriginalDataSet
        End Get
        Set(ByVal Value As DataSet)
            m_OriginalDataSet = Value
        End Set
    End Property

    Public Property NewDataSet() As DataSet
        Get
            Return m_NewDataSet
        End Get
        Set(ByVal Value As DataSet)
            m_NewDataSet = Value
        End Set
    End Property

    ''' <summary>
    ''' The whole compression runs here, so NewModelState is ready as soon as the object is
    ''' constructed.
    ''' </summary>
    Public Sub New(ByVal p_OriginalModelState As ModelState)
        Dim Serialize As New Serialize
        NewModelState = CompressModelState(p_OriginalModelState)
    End Sub

    Private Function CompressModelState(ByVal p_OriginalModelState As ModelState) As ModelState
        ' The new state starts with only the ActionKey; when the original has no "DataSet" entry,
        ' it is returned without the original's hashtable.
        Dim NewModelState As New ModelState(p_OriginalModelState.ActionKey)
        If p_OriginalModelState.HashTable.Contains("DataSet") Then
            OriginalDataSet = CType(p_OriginalModelState.HashTable.Item("DataSet"), DataSet)
        Else
            Return NewModelState
        End If

        'create a new dataset to compress the model state
        NewDataSet = New DataSet


        'remove the extra tables and fields from the DataSet
        RemoveExtraTablesFromDataSet()
        ' Only Tables(0) is rebuilt, and it is looked up after the table removal above.
        RemoveDropDownsFromDataSet()

        ' The new state takes the original's hashtable and swaps its "DataSet" entry for the
        ' compressed dataset.
        NewModelState.HashTable = p_OriginalModelState.HashTable
        NewModelState.HashTable.Item("DataSet") = NewDataSet

        Return NewModelState
    End Function

    Private Sub RemoveExtraTablesFromDataSet()
        Dim i As Integer
        ' The loop counts down so that removing a table does not shift indexes not yet visited,
        ' and it stops at 1 so table 0 is never removed. InStr returns a nonzero 1-based position,
        ' read as True, when "Dropdown" occurs in the name.
        Dim TablesAtStart As Integer = OriginalDataSet.Tables.Count - 1

        For i = TablesAtStart To 1 Step -1
            'remove the table if it is not the main one
            If InStr(OriginalDataSet.Tables(i).TableName, "Dropdown") Then
                OriginalDataSet.Tables.Remove(OriginalDataSet.Tables(i).TableName)
            End If
        Next
    End Sub

    Private Sub RemoveDropDownsFromDataSet()
        Dim OldTable As DataTable = OriginalDataSet.Tables(0)
        Dim NewTable As New DataTable
        Dim NewColumn As DataColumn
        ' Only each column's name and type are carried over.
        For Each OldColumn As DataColumn In OldTable.Columns
            'move the columns to the new table
            CopyColumnToNewTable(OldColumn, NewTable)
            NewColumn = NewTable.Columns(OldColumn.ColumnName)
            ' The flag is read from the old column, since the new column has no dropdown flag. For
            ' dropdown column "StatusID", the new table gets StatusID, hidden and no longer
            ' flagged, followed directly by StatusID_Display.
            If Display.Properties.ColumnIsDropdown(OldColumn) = True Then

                'get the display value and add it to the new table
                AddDisplayColumnToNewTable(OldColumn.ColumnName, NewTable)

                'hide the dropdown column and remove the dropdown property
                Display.Properties.VisibleToUser(NewColumn) = False
                Display.Properties.ColumnIsDropdown(NewColumn) = False
            End If
        Next

        'move the data from the old table to the new one
        NewTable.TableName = OldTable.TableName
        CopyDataFromOldTableToNewTable(NewTable, OldTable)
        'add the new table to the collection
        NewDataSet.Tables.Add(NewTable)

    End Sub

    Private Sub AddDisplayColumnToNewTable(ByVal ColumnName As String, ByRef NewTable As DataTable)

        ' The "_Display" suffix must match the name written to in CopyDataFromOldTableToNewTable.
        NewTable.Columns.Add(ColumnName & "_Display", GetType(String))

    End Sub

    Private Sub CopyColumnToNewTable(ByVal OldColumn As DataColumn, ByRef NewTable As DataTable)
        NewTable.Columns.Add(OldColumn.ColumnName, OldColumn.DataType)
    End Sub

    ''' <summary>
    ''' Reading the default version of a deleted row throws, so deleted rows are read through
    ''' DataRowVersion.Original. Every copied row is added through Rows.Add and so is marked Added
    ''' in the new table, whatever its old state.
    ''' </summary>
    Private Sub CopyDataFromOldTableToNewTable(ByRef NewTable As DataTable, ByVal OldTable As DataTable)
        Dim Row As DataRow
        Dim DisplayValue As String
        For Each OldRow As DataRow In OldTable.Rows
            Row = NewTable.NewRow
            For Each OldColumn As DataColumn In OldTable.Columns
                ' The flag is checked on the old column, which keeps the dropdown property that
                ' was cleared only on the new column.
                If Display.Properties.ColumnIsDropdown(OldColumn) = True Then
                    DisplayValue = GetDisplayValue(OldRow, OldColumn)
                    If OldRow.RowState = DataRowState.Deleted Then
                        Row(OldColumn.ColumnName) = OldRow(OldColumn.ColumnName, DataRowVersion.Original)
                    Else
                        Row(OldColumn.ColumnName) = OldRow(OldColumn.ColumnName)
                    End If
                    Row(OldColumn.ColumnName & "_Display") = DisplayValue
                Else
                    If OldRow.RowState = DataRowState.Deleted Then
                        Row(OldColumn.ColumnName) = OldRow(OldColumn.ColumnName, DataRowVersion.Original)
                    Else
                        Row(OldColumn.ColumnName) = OldRow(OldColumn.ColumnName)
                    End If
                End If
            Next
            NewTable.Rows.Add(Row)
        Next
    End Sub

    ''' <summary>
    ''' Deleted rows are read through their Original version for the same reason as in the data
    ''' copy. If the lookup table named by DropDownTableName is not in OriginalDataSet, the display
    ''' value stays "".
    ''' </summary>
    Private Function GetDisplayValue(ByVal dataRow As DataRow, ByVal dataColumn As DataColumn) As String
        Dim DisplayValue As String = ""
        Dim lookupValue As Object
        If dataRow.RowState = DataRowState.Deleted Then
            lookupValue = dataRow(dataColumn, DataRowVersion.Original)
        Else
            lookupValue = dataRow(dataColumn)
        End If
        Dim dropdownTableName As String = Display.Properties.DropDownTableName(dataColumn.ColumnName)

        If OriginalDataSet.Tables.Contains(dropdownTableName) Then
            Dim dtLookupTable As DataTable = OriginalDataSet.Tables(dropdownTableName)
            DisplayValue = LookUpDataValue(dtLookupTable, lookupValue)
        End If

        Return DisplayValue

    End Function

    ''' <summary>
    ''' The comparison depends on the lookup value's runtime type. Guid, Integer, Byte and Short are
    ''' compared with ValueKEY cast to that type, and anything else is compared as strings. The
    ''' first matching row's DataVALUE is returned, and a DBNull DataVALUE or no match gives "".
    ''' </summary>
    Private Function LookUpDataValue(ByVal dtLookupTable As DataTable, ByVal lookupValue As Object) As String
        Dim dataValue As String = ""
        If lookupValue.GetType Is GetType(Guid) Then
            For Each dataRow As DataRow In dtLookupTable.Rows
                If CType(dataRow("ValueKEY"), Guid) = CType(lookupValue, Guid) Then
                    If Not IsDBNull(dataRow("DataVALUE")) Then dataValue = CType(dataRow("DataVALUE"), String)
                    Exit For
                End If
            Next
        ElseIf lookupValue.GetType Is GetType(Integer) Then
            For Each dataRow As DataRow In dtLookupTable.Rows
                Dim KeyOfLookUpTable As Integer = CType(dataRow("ValueKEY"), Integer)
                If KeyOfLookUpTable = CType(lookupValue, Integer) Then
                    If Not IsDBNull(dataRow("DataVALUE")) Then dataValue = CType(dataRow("DataVALUE"), String)
                    Exit For
                End If
            Next
        ElseIf lookupValue.GetType Is GetType(Byte) Then
            For Each dataRow As DataRow In dtLookupTable.Rows
                Dim KeyOfLookUpTable As Byte = CType(dataRow("ValueKEY"), Byte)
                If KeyOfLookUpTable = CType(lookupValue, Byte) Then
                    If Not IsDBNull(dataRow("DataVALUE")) Then dataValue = CType(dataRow("DataVALUE"), String)
                    Exit For
                End If
            Next
        ElseIf lookupValue.GetType Is GetType(Short) Then
            For Each dataRow As DataRow In dtLookupTable.Rows
                Dim KeyOfLookUpTable As Short = CType(dataRow("ValueKEY"), Short)
                If KeyOfLookUpTable = CType(lookupValue, Short) Then
                    If Not IsDBNull(dataRow("DataVALUE")) Then dataValue = CType(dataRow("DataVALUE"), String)
                    Exit For
                End If
            Next
        Else
            ' In the string fallback a Long key 5 matches a ValueKEY whose text is "5". A DBNull
            ' lookup value leaves at once with "".
            For Each dataRow As DataRow In dtLookupTable.Rows
                Dim keyOfLLookupTable As String = dataRow("ValueKEY").ToString()
                If IsDBNull(lookupValue) Then Exit For
                'compare as strings
                If keyOfLLookupTable = lookupValue.ToString() Then
                    If Not IsDBNull(dataRow("DataVALUE")) Then dataValue = CType(dataRow("DataVALUE"), String)
                    Exit For
                End If
            Next
        End If

        Return dataValue

    End Function

End Class
