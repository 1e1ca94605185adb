#Region "using"


#End Region

Namespace Search
''' <summary>
''' A class designed to perform searches on SQL DataTables, including nested searches.
''' </summary>
Public Class TableFilter

    Public Function DoSearch(ByVal dtMain As DataTable, ByVal searchText As String, ByVal e As BaseClass.Cancel.ICancellable) As DataTable
        Dim searchCols As List(Of DataColumn) = GetVisibleColumns(dtMain)
        Dim searchGroup As Group = ParseSearchText(searchText, String.Empty)
        Return DoSearch(dtMain, searchGroup, searchCols, e)
    End Function

    Public Function DoSearch(ByVal dtMain As DataTable, ByVal group As Group) As DataTable
        Return DoSearch(dtMain, group, GetVisibleColumns(dtMain), New BaseClass.Cancel.NotCancellable)
    End Function
    Public Function DoSearch(ByVal dtMain As DataTable, ByVal group As Group, ByVal e As BaseClass.Cancel.ICancellable) As DataTable
        Return DoSearch(dtMain, group, GetVisibleColumns(dtMain), e)
    End Function

    Public Function DoSearch(ByVal dtMain As DataTable, ByVal group As Group, ByVal lstSearchColumns As List(Of DataColumn)) As DataTable
        Return DoSearch(dtMain, group, lstSearchColumns, New BaseClass.Cancel.NotCancellable)
    End Function

    ''' <summary>
    ''' Does search for data table: all filtered parts passed to return filtered search results.
    ''' </summary>
    ''' <param name="dtMain">DataTable to search</param>
    ''' <param name="group">Search group.</param>
    ''' <param name="lstSearchColumns">Columns used for searching (if main group is OR)</param>
    ''' <param name="e">Event to allow user to stop search.</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' This does not support foreign key lookup search had when we used the DB for searching.
    ''' </remarks>
    Public Function DoSearch(ByVal dtMain As DataTable, _
                             ByVal group As Group, _
                             ByVal lstSearchColumns As List(Of DataColumn), _
                             ByVal e As BaseClass.Cancel.ICancellable) As DataTable
        Dim resultBuilder As DataTable = dtMain.Clone()

        For Each dr As DataRow In dtMain.Rows
            If e.Cancel Then
                Exit For
            End If
            If dr.RowState = DataRowState.Deleted Then
                Continue For
            End If
            Dim meetsCriteria As Boolean = RowMeetsCriteria(dr, group, lstSearchColumns)
            If meetsCriteria = True Then
                resultBuilder.ImportRow(dr)
            End If
        Next

        Return resultBuilder
    End Function

    ''' <summary>
    ''' Returns visible columns for search manager
    ''' </summary>
    ''' <returns>List of columns to search</returns>
    Public Function GetVisibleColumns(ByVal dtMain As DataTable) As List(Of DataColumn)
        Dim searchColumns As New List(Of DataColumn)
        For Each dCol As DataColumn In dtMain.Columns
            If Extenders.DataObject.Properties.ColumnVisible(dCol, False) = True Then
                searchColumns.Add(dCol)
            End If
        Next
        Return searchColumns
    End Function

    ''' <summary>
    ''' Return all columns for search manager.  Does not consider display.
    ''' Hidden columns can still be passed via parameters so don't need to be available to search.
    ''' </summary>
    ''' <returns>List of columns to search</returns>
    Public Function GetAllColumns(ByVal dtMain As DataTable) As List(Of DataColumn)
        Dim searchColumns As New List(Of DataColumn)
        For Each dCol As DataColumn In dtMain.Columns
            searchColumns.Add(dCol)
        Next
        Return searchColumns
    End Function

    ''' <summary>
    ''' Returns true/false if the given datarow matches the given search criteria.
    ''' </summary>
    ''' <param name="dr">DataRow to check.</param>
    ''' <param name="group">Search criteria to check against.</param>
    ''' <param name="lstSearchColumns">List of columns to search (if group is 'OR')</param>
    ''' <returns></returns>
    Private Function RowMeetsCriteria(ByVal dr As DataRow, ByVal group As Group, ByVal lstSearchColumns As List(Of DataColumn)) As Boolean
        'Get if any items meet criteria.
        For Each item As Item In group.Items
            If RowMeetsCriteria_SearchItem(dr, item, lstSearchColumns) = True Then
                If group.SearchOperatorValue = SearchOperator.OR Then
                    Return True
                End If
            Else
                If group.SearchOperatorValue = SearchOperator.AND Then
                    Return False
                End If
            End If
        Next
        'Get if any sub-groups meet criteria.
        For Each subGroup As Group In group.Groups
            If RowMeetsCriteria(dr, subGroup, lstSearchColumns) = True Then
                If group.SearchOperatorValue = SearchOperator.OR Then
                    Return True
                End If
            Else
                If group.SearchOperatorValue = SearchOperator.AND Then
                    Return False
                End If
            End If
        Next
        Return group.SearchOperatorValue <> SearchOperator.OR
    End Function

    Private Function RowMeetsCriteria_SearchItem(ByVal dr As DataRow, ByVal item As Item, ByVal lstSearchColumns As List(Of DataColumn)) As Boolean
        If item.FieldName = String.Empty Then
            'Not specifying a field name means we can include it in search if ANY columns meet the criteria in the row.
            For Each dCol As DataColumn In lstSearchColumns
                If RowMeetsCriteria_SearchItem_SingleColumn(dr, dCol, item) = True Then
                    Return True
                End If
            Next
        Else
            If dr.Table.Columns.Contains(item.FieldName) = False Then
                'If we specify a column, BUT the column is not present in our table, assume criteria is met.
                Return True
            Else
                'If we specify a column, check that column against our item.
                Return RowMeetsCriteria_SearchItem_SingleColumn(dr, dr.Table.Columns(item.FieldName), item)
            End If
        End If
    End Function

    Private Function RowMeetsCriteria_SearchItem_SingleColumn(ByVal dr As DataRow, ByVal dCol As DataColumn, ByVal item As Item) As Boolean
        Dim testValue As Object = dr(dCol)
        Dim searchValue As Object = item.ParameterValue
        Select Case item.SearchOperator
            Case String.Empty, Search.SearchTypes.Contains
                'Is Contains.
                Dim index As Integer = InStr(testValue.ToString, searchValue.ToString, CompareMethod.Text)
                Return (index > 0)
            Case "=", Search.SearchTypes.EqualTo
                'Is Equal.
                Return testValue.ToString = searchValue.ToString
            Case Else
                Throw New System.ApplicationException("Search operator not supported in search manager.  Operator = '" & item.SearchOperator & "'")
        End Select
    End Function

    ''' <summary>
    ''' Parses the GUI/user-entered search text and converts to group object.
    ''' </summary>
    ''' <param name="searchText">Search text to parse.</param>
    ''' <param name="fieldName"></param>
    ''' <returns></returns>
    Public Function ParseSearchText(ByVal searchText As String, ByVal fieldName As String) As Group
        Dim mainGroup As New Group(SearchOperator.AND)
        'Split by 'AND'.
        Dim listAnd As String() = Split(searchText, " AND ", , CompareMethod.Text)
        For Each strAnd As String In listAnd
            'Split AND1 by OR.
            Dim listOR As String() = Split(strAnd, " OR ", , CompareMethod.Text)
            If listOR.Length > 1 Then
                'have OR! - if any of the ORs are true, entire OR group is true.
                Dim orGroup As New Group(SearchOperator.OR)
                For Each strOR As String In listOR
                    ParseSearchText_AddSearchItem(orGroup, strOR, fieldName)
                Next
                If orGroup.Items.Count > 0 Then
                    mainGroup.AddGroupToSearch(orGroup)
                End If
            Else
                'just add items to group.
                ParseSearchText_AddSearchItem(mainGroup, strAnd, fieldName)
            End If
        Next
        Return mainGroup
    End Function

    Private Sub ParseSearchText_AddSearchItem(ByVal group As Group, ByVal searchText As String, ByVal fieldName As String)
        searchText = searchText.Trim
        If searchText = String.Empty Then
            Exit Sub
        End If
        Dim searchItem As New Item(fieldName, String.Empty, searchText, DbType.Object, "", SimpleSqlFunctionType.None)
        group.AddItemToSearch(searchItem)
    End Sub

End Class
End Namespace
