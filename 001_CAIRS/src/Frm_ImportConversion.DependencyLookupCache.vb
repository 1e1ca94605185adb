Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel

Imports Unique.CAIRS.DAO
Imports UniqueWPFToolKit.Speech

Imports Unique.CAIRS.Common

Partial Public Class Frm_ImportConversion
    Inherits FrmGenericEditDetails

    Private ReadOnly Property ImportMainForm As Frm_ImportMain
        Get
            ' Returns Nothing when there is no MDI parent. DirectCast throws if the parent is any
            ' other form type.
            Return DirectCast(MdiParent, Frm_ImportMain)
        End Get
    End Property

    Private Function GetDependencyLookupDTDV(ByVal ActionKey As String, ByVal ColumnName As String, ByVal FilterHashTableKey As String, ByVal hstFilterValues As Hashtable) As Hashtable

        Dim hstLookupColumnCache As Hashtable
        hstLookupColumnCache = CType(m_hstDependency(ColumnName), Hashtable)

        If hstLookupColumnCache Is Nothing Then
            hstLookupColumnCache = New Hashtable
            m_hstDependency(ColumnName) = hstLookupColumnCache
        End If

        Dim hstColumnInfo As Hashtable = Nothing

        'If retrieve all flag is set, we have the whole DTDV for the foreign key lookup table in memory, 
        'and all cache values should be found inside the hashtable pointed by the cache with ColumnName as the key.
        If m_hstDependencyLookupRetrieveAllFlag.Contains(ColumnName) Then

            'If we have the whole DTDV for the lookup table in memory
            hstColumnInfo = CType(hstLookupColumnCache(ColumnName), Hashtable)

            'If it isn't in there, construct a new DTDV
            If hstColumnInfo Is Nothing Then
                Try
                    Dim dtFKLookupTable As DataTable = GetDependencyLookupDataTable(ActionKey, ColumnName, Nothing)
                    hstColumnInfo = ConstructDTDVHashtable(dtFKLookupTable, ColumnName)
                    hstLookupColumnCache(ColumnName) = hstColumnInfo
                    Return hstColumnInfo

                Catch
                    'Something went wrong with the approach with RetrieveAllColumn flag on, clear it up
                    m_hstDependencyLookupRetrieveAllFlag.Remove(ColumnName)

                End Try
            Else
                Return hstColumnInfo
            End If

        End If

        'If cache value doesn't exists in the column cache hashtable, then 
        'construct a new DataTable and DataTableDataView Hashtable for Lookup
        Dim nIdx As Integer
        If hstLookupColumnCache(FilterHashTableKey) Is Nothing Then
            Dim dtFKLookupTable As DataTable = GetDependencyLookupDataTable(ActionKey, ColumnName, hstFilterValues)
            hstColumnInfo = ConstructDTDVHashtable(dtFKLookupTable, ColumnName)
            hstLookupColumnCache(FilterHashTableKey) = hstColumnInfo

            'Analyze and record the overall hit count for this dependency look up table.
            Dim strFilterForHits As String = ""
            For Each strCriteria As String In hstFilterValues.Keys()
                If strCriteria = ImportDependencyDefinition.GetTranslatedColumnName(ColumnName) Then
                    'Ignore any filter expression that matches the field we are trying to look up
                ElseIf m_dtDependency.Columns.Contains(strCriteria) Then
                    'The criteria field is one of the fields in source data, add AND filter for the source data 
                    'table in order to figure out the overall hit count.
                    strFilterForHits &= " AND Convert([" & m_dtDependency.Rows(0)(strCriteria).ToString & "],'System.String')='" & hstFilterValues(strCriteria).ToString.Replace("'", "''") & "'"
                ElseIf m_dtAssoc.Columns.Contains(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(ActionKey, strCriteria)) AndAlso
                       Not m_dtAssoc.Rows(0)(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(ActionKey, strCriteria)) Is DBNull.Value Then
                    'The criteria field is one of the lookup fields being processed, add it into AND filte for the source data table.
                    strFilterForHits &= " AND Convert([" & m_dtAssoc.Rows(0)(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(ActionKey, strCriteria)).ToString & "],'System.String')='" & hstFilterValues(strCriteria).ToString.Replace("'", "''") & "'"
                End If
            Next

            'Remove the "AND " at the beginning of the filter expression
            If Not strFilterForHits = "" Then
                ' Strips the leading " AND " left by the loop. For example, " AND
                ' Convert([A],'System.String')='1' AND Convert([B],'System.String')='2'" becomes
                ' "Convert([A],'System.String')='1' AND Convert([B],'System.String')='2'". An
                ' empty filter is left empty, so Compute counts over all source rows.
                strFilterForHits = strFilterForHits.Substring(" AND ".Length)
            End If

            ' The hit count is computed only when the filtered table is first loaded. Later calls
            ' with the same FilterHashTableKey reuse the stored count.
            hstColumnInfo(DEPENDENCY_LOOKUP_HITCOUNT) = m_dtSourceData.Compute("Count([" & m_dtAssoc.Rows(0)(ColumnName).ToString & "])", strFilterForHits)

        End If

        ' A cached entry was found for this filter key, so nothing was loaded above and
        ' hstColumnInfo is still empty here.
        If hstColumnInfo Is Nothing Then
            hstColumnInfo = CType(hstLookupColumnCache(FilterHashTableKey), Hashtable)
        End If

        'Remove the dependency lookup cache entry when this is its last hit.
        nIdx = CInt(hstColumnInfo(DEPENDENCY_LOOKUP_HITCOUNT)) - 1
        hstColumnInfo(DEPENDENCY_LOOKUP_HITCOUNT) = nIdx
        If nIdx = 0 Then
            hstLookupColumnCache.Remove(FilterHashTableKey)
            GC.Collect()
        End If
        Return hstColumnInfo
    End Function

    Private Function ConstructDTDVHashtable(ByVal dt As DataTable, ByVal ColumnName As String) As Hashtable

        ' Construct a data view and put it into hashtable
        Dim hstLookupTableCache As New Hashtable
        hstLookupTableCache(DEPENDENCY_LOOKUP_DATATABLE) = dt

        Dim strKeyColumns As String = ""
        Dim arrKeyColumns As New List(Of String)
        For Each dcKeyColumn As DataColumn In dt.Columns
            Dim strLookupName = ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(m_ActionKey, dcKeyColumn.ColumnName)
            ' A column becomes a sort key if it is the column being looked up, or if it has a
            ' mapped source column or a lookup value or default. Row 0 of m_dtDependency,
            ' m_dtAssoc and m_dtDefault is read, so each must have a row.
            If (ImportDependencyDefinition.GetTranslatedColumnName(ColumnName) = dcKeyColumn.ColumnName) OrElse
               (Not m_dtDependency Is Nothing AndAlso m_dtDependency.Columns.Contains(dcKeyColumn.ColumnName) AndAlso Not m_dtDependency.Rows(0)(dcKeyColumn.ColumnName) Is DBNull.Value) OrElse
               (Not strLookupName Is Nothing AndAlso m_dtAssoc.Columns.Contains(strLookupName) AndAlso (Not m_dtAssoc.Rows(0)(strLookupName) Is DBNull.Value OrElse Not m_dtDefault.Rows(0)(strLookupName) Is DBNull.Value)) Then
                strKeyColumns &= "," & dcKeyColumn.ColumnName
                arrKeyColumns.Add(dcKeyColumn.ColumnName)
            End If
        Next

        ' A sorted view is built only when the table has no primary key, or when the chosen key
        ' columns differ in count from the primary key.
        If dt.PrimaryKey.Length = 0 OrElse (Not strKeyColumns = "" AndAlso Not arrKeyColumns.Count = dt.PrimaryKey.Length) Then
            ' Substring(1) drops the leading comma, so ",Code,Type" becomes the sort "Code,Type".
            Dim dvDatatableView As New DataView(dt, "", strKeyColumns.Substring(1), DataViewRowState.CurrentRows)
            hstLookupTableCache(DEPENDENCY_LOOKUP_DATAVIEW) = dvDatatableView
            ' Only the first key list for a column is kept. Later tables for the same column must
            ' produce the same sort columns in the same order.
            If m_hstDependencyViewColumnNames(ColumnName) Is Nothing Then
                m_hstDependencyViewColumnNames(ColumnName) = arrKeyColumns.ToArray
            End If
        End If

        Return hstLookupTableCache

    End Function

End Class
