Namespace CustomReport.Base.Data
''' <summary>
''' Holds a one-row table of TotalRows and TotalColumns, both stored as the highest index rather
''' than as a count. Editing that row adds or deletes template rows and columns to match.
''' </summary>
Public Class GridSize
    Implements IDisposable
    Private m_rawData As Raw
    Private m_helpGridSize As Unique.CAIRS.Common.Helpers.Table.CustomReport.GridSize
    Private WithEvents m_dtGridSize As DataTable
    Friend Sub New(p_rawData As Raw)
        m_rawData = p_rawData
        ' The template tables are read here, so Raw must already hold its row and column tables.
        InitializeData()
    End Sub

    Private Sub InitializeData()
        ' Renumbering must come first. The totals are read as the highest index, and that equals
        ' count minus one only once indexes run 0, 1, 2 without gaps.
        ReindexRowsAndColumns()
        InitializeGridSizeData()
    End Sub
    Friend Sub ReindexRowsAndColumns()
        ReindexRows()
        ReindexColumns()
    End Sub
    Private Sub ReindexRows()
        Dim hRow As New Unique.CAIRS.Common.Helpers.Table.CustomReport.Row(RawData.DtRow)
        Dim newRowIndex As Int16 = 0
        ' Walks in table order and skips deleted rows, so the remaining rows get 0 to n-1.
        ' Example: indexes 0, 3, 7 become 0, 1, 2.
        For Each dr As DataRow In hRow.Table.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            Dim hVals As Unique.CAIRS.Common.Helpers.Table.CustomReport.Row.FieldValueClass = hRow.GetRowValues(dr)
            ' Writes only when the index differs, so rows already in place are left untouched.
            If hVals.RowIndex <> newRowIndex Then
                hVals.RowIndex = newRowIndex
            End If
            newRowIndex += 1
        Next
    End Sub
    ''' <summary>
    ''' Same rules as ReindexRows, applied to columns.
    ''' </summary>
    Private Sub ReindexColumns()
        Dim hColumn As New Unique.CAIRS.Common.Helpers.Table.CustomReport.Column(RawData.DtColumn)
        Dim newColumnIndex As Int16 = 0
        For Each dr As DataRow In hColumn.Table.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            Dim hVals As Unique.CAIRS.Common.Helpers.Table.CustomReport.Column.FieldValueClass = hColumn.GetRowValues(dr)
            If hVals.ColumnIndex <> newColumnIndex Then
                hVals.ColumnIndex = newColumnIndex
            End If
            newColumnIndex += 1
        Next
    End Sub
    Private Sub InitializeGridSizeData()
        m_helpGridSize = New Common.Helpers.Table.CustomReport.GridSize
        m_helpGridSize.NewRow()
        m_helpGridSize.Values.TotalRows = GetTotalRows()
        m_helpGridSize.Values.TotalColumns = GetTotalColumns()
        m_helpGridSize.AddCurrentRow()
        ' Marks the starting row unchanged so it does not count as a pending change.
        m_helpGridSize.Table.AcceptChanges()

        'We need to put this in a Dataset since no relationship can be in Datatable without a dataset
        Dim ds As New DataSet
        ds.Tables.Add(m_helpGridSize.Table)
        ' The handler is attached only here, after the row is added and accepted, so this setup
        ' does not trigger a resize.
        m_dtGridSize = m_helpGridSize.Table
    End Sub

    Private ReadOnly Property RawData As Raw
        Get
            Return m_rawData
        End Get
    End Property

    Public ReadOnly Property DsGridSize As DataSet
        Get
            Return DtGridSize.DataSet
        End Get
    End Property
    Public ReadOnly Property DtGridSize As DataTable
        Get
            Return m_dtGridSize
        End Get
    End Property
    Private Sub ManageRowOrColumnCountChange()
        'this gets run when there is a number of row or column change

        ManageColumnCountChange()
        ManageRowCountChange()

        RaiseEvent RowOrColumnCountChanged(Me, New EventArgs)
    End Sub
    Private Sub ManageColumnCountChange()
        Dim currentTemplateMaxColumnIdx As Int16 = RawData.TotalTemplateColumnsNotDeleted() - 1 'Index starts at 0. (if there are no columns in a template total count is 0, but the max index is -1)

        Dim maxColumnIdx As Int16 = m_helpGridSize.Values.TotalColumns 'Index for columns starts at 0 - which is default (so if presentation of data is mgt. will start with index = 0 (we want to have 1, or at least the 0 one should exist always)

        ' When the values are equal there is nothing to add or delete, so repeated calls change
        ' nothing.
        If currentTemplateMaxColumnIdx = maxColumnIdx Then Exit Sub

        Dim hClmn As New Common.Helpers.Table.CustomReport.Column(RawData.DtColumn)
        If currentTemplateMaxColumnIdx > m_helpGridSize.Values.TotalColumns Then
            'remove any columns after the maximum column index.
            Dim colsToDelete As New List(Of DataRow)
            ' Rows are collected first and deleted after the loop, because deleting a newly added
            ' row removes it from the collection being walked.
            For Each dr As DataRow In hClmn.Table.Rows
                If dr.RowState = DataRowState.Deleted Then Continue For ' do not look at deleted rows again

                Dim hVal As Unique.CAIRS.Common.Helpers.Table.CustomReport.Column.FieldValueClass = hClmn.GetRowValues(dr)
                If hVal.ColumnIndex > maxColumnIdx Then
                    colsToDelete.Add(dr)
                End If
            Next
            For Each dr As DataRow In colsToDelete
                dr.Delete()
            Next
        Else
            'we have too few columns - add more 
            'we add new columns in template based on info in grid dtatable, index +1 until table value, so if mgt say user wants 35 columns, user will get 36 columns because of 0 at start
            For x As Int16 = currentTemplateMaxColumnIdx + 1 To maxColumnIdx
                ' New indexes continue from the current highest one. This assumes the indexes are
                ' gap-free, as ReindexColumns leaves them. Example: 3 columns (highest index 2)
                ' and TotalColumns 5 adds indexes 3, 4 and 5.
                hClmn.NewRow()
                RawData.InitializeNewTemplateColumn(hClmn.Values)
                hClmn.Values.ColumnIndex = x
                hClmn.AddCurrentRow()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same rules as ManageColumnCountChange, applied to rows.
    ''' </summary>
    Private Sub ManageRowCountChange()
        Dim templateMaxRowIdx As Int16 = RawData.TotalTemplateRowsNotDeleted() - 1
        Dim maxRowIdx As Int16 = m_helpGridSize.Values.TotalRows

        If templateMaxRowIdx = maxRowIdx Then Exit Sub

        Dim hRow As New Common.Helpers.Table.CustomReport.Row(RawData.DtRow)
        If templateMaxRowIdx > m_helpGridSize.Values.TotalRows Then
            'remove any rows after the maximum row index.
            Dim rowsToDelete As New List(Of DataRow)
            For Each dr As DataRow In hRow.Table.Rows
                If dr.RowState = DataRowState.Deleted Then Continue For ' do not look at deleted rows again

                Dim hVal As Unique.CAIRS.Common.Helpers.Table.CustomReport.Row.FieldValueClass = hRow.GetRowValues(dr)
                If hVal.RowIndex > maxRowIdx Then
                    rowsToDelete.Add(dr)
                End If
            Next
            For Each dr As DataRow In rowsToDelete
                dr.Delete()
            Next
        Else
            'we have too few rows - add more
            For x As Int16 = templateMaxRowIdx + 1 To maxRowIdx
                hRow.NewRow()
                RawData.InitializeNewTemplateRow(hRow.Values)
                hRow.Values.RowIndex = x
                hRow.AddCurrentRow()
            Next
        End If
    End Sub
    Private Function GetTotalRows() As Int16
        Dim hRow As New Unique.CAIRS.Common.Schema.CustomReportTemplateRow()

        Return GetMaxValueInTableField(RawData.DtRow, hRow.Fn(Common.Schema.CustomReportTemplateRow.Fields.Row_Index))
    End Function
    Private Function GetTotalColumns() As Int16
        Dim hClmn As New Unique.CAIRS.Common.Schema.CustomReportTemplateColumn

        Return GetMaxValueInTableField(RawData.DtColumn, hClmn.Fn(Common.Schema.CustomReportTemplateColumn.Fields.Column_Index))
    End Function
    ''' <summary>
    ''' Returns -1 when the table has no rows or all of them are deleted. A null in the field makes
    ''' CShort throw.
    ''' </summary>
    Private Function GetMaxValueInTableField(dt As DataTable, columnName As String) As Int16
        Dim maxValue As Int16 = -1
        Dim columnOrdinal As Integer = dt.Columns(columnName).Ordinal
        For Each dr As DataRow In dt.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For ' do not look at deleted rows again

            maxValue = Math.Max(maxValue, CShort(dr(columnOrdinal)))
        Next

        Return maxValue
    End Function
    ''' <summary>
    ''' Runs on every RowChanged action of the grid size table, including commits from
    ''' AcceptChanges, not only on edits to the totals.
    ''' </summary>
    Private Sub m_dtGridSize_RowChanged(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles m_dtGridSize.RowChanged
        ManageRowOrColumnCountChange()
    End Sub

#Region " Events "
    Public Event RowOrColumnCountChanged(ByVal sender As Object, ByVal e As EventArgs)
#End Region

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                m_rawData = Nothing
                m_helpGridSize = Nothing
                If m_dtGridSize IsNot Nothing Then
                    m_dtGridSize.Dispose()
                    m_dtGridSize = Nothing
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
