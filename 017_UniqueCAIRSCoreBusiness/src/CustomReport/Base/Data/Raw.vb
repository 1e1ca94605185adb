Namespace CustomReport.Base.Data
''' <summary>
''' Wraps the template data kept in the model state. The main, row and column tables come from the
''' "DataSet" entry, and cells come from "SecondaryDataset".
''' </summary>
Public Class Raw
    Implements IDisposable

    Private m_modelState As Utilities.ModelState

    Public Sub New(p_modelState As Utilities.ModelState)
        m_modelState = p_modelState
        ' Makes sure there is always a row 0 and a column 0, so GridSize and the lookups never
        ' start from an empty grid. This needs the main row, because the new records take its
        ' GUID.
        AddMissingRequiredData()
    End Sub

    Private Sub AddMissingRequiredData()
        AddHeaderRowIfMissing()
        AddHeaderColumnIfMissing()
    End Sub
    Private Sub AddHeaderRowIfMissing()
        ' Rows marked deleted are not counted, so a header row is added when the table holds no
        ' rows that are not deleted.
        If TotalTemplateRowsNotDeleted() = 0 Then
            Dim hRow As New Common.Helpers.Table.CustomReport.Row(DtRow)
            hRow.NewRow()
            InitializeNewTemplateRow(hRow.Values)
            hRow.Values.RowIndex = 0

            hRow.AddCurrentRow()
        End If
    End Sub
    Private Sub AddHeaderColumnIfMissing()
        ' Same rule as the header row: columns marked deleted are not counted.
        If TotalTemplateColumnsNotDeleted() = 0 Then
            Dim hColumn As New Common.Helpers.Table.CustomReport.Column(DtColumn)
            hColumn.NewRow()
            InitializeNewTemplateColumn(hColumn.Values)
            hColumn.Values.ColumnIndex = 0
            hColumn.AddCurrentRow()
        End If
    End Sub

    Public ReadOnly Property ModelState As Utilities.ModelState
        Get
            Return m_modelState
        End Get
    End Property
    Public ReadOnly Property DsRawData As DataSet
        Get
            Return m_modelState.HashTable("DataSet")
        End Get
    End Property
    Public ReadOnly Property DtMain As DataTable
        Get
            Return DsRawData.Tables(Action.Manager.TemplateActions.DisplayInsertUpdate.SchemaRef.TableName)
        End Get
    End Property
    Public Function GetMainRecordHelper() As Common.Helpers.Table.CustomReport.Main
        Return New Common.Helpers.Table.CustomReport.Main(DtMain)
    End Function
    Public Function GetMainRecordValues() As Common.Helpers.Table.CustomReport.Main.FieldValueClass
        Dim hMain As Common.Helpers.Table.CustomReport.Main = GetMainRecordHelper()
        ' Throws when the main table has no row rather than returning empty values.
        If Not hMain.SetCurrentRowToFirstRow Then Throw New ApplicationException("There is no main template row available.")
        Return hMain.Values
    End Function

    Public ReadOnly Property DtRow As DataTable
        Get
            Return DsRawData.Tables("CustomReportTemplateRow")
        End Get
    End Property
    ''' <summary>
    ''' Fills defaults for a new row. Callers set RowIndex themselves.
    ''' </summary>
    Public Sub InitializeNewTemplateRow(values As Common.Helpers.Table.CustomReport.Row.FieldValueClass)
        values.GUID = Guid.NewGuid
        values.CustomReportTemplateGUID = Me.CustomReportTemplateGUID
        values.RowHeight = 20
        values.KeepWithPreviousRow = False
        values.IncludeOnFirstPageOnly = False
        values.IncludeOnLastPageOnly = False
        values.AllowAutomaticShrinking = False
        values.SkipIfNoData = False
    End Sub
    ''' <summary>
    ''' Column counterpart of InitializeNewTemplateRow. Callers set ColumnIndex.
    ''' </summary>
    Public Sub InitializeNewTemplateColumn(values As Common.Helpers.Table.CustomReport.Column.FieldValueClass)
        values.GUID = Guid.NewGuid
        values.CustomReportTemplateGUID = Me.CustomReportTemplateGUID
        values.ColumnWidth = 45
    End Sub
    Public ReadOnly Property DtColumn As DataTable
        Get
            Return DsRawData.Tables("CustomReportTemplateColumn")
        End Get
    End Property

    Friend Function TotalTemplateColumnsNotDeleted() As Integer
        'returns the total number of columns that have not been deleted (can have duplicate index's, therefore not doing a max column index + 1)
        Return TotalRecordsNotDeletedInTable(DtColumn)
    End Function
    Friend Function TotalTemplateRowsNotDeleted() As Integer
        'returns the total number of rows that have not been deleted (can have duplicate index's, therefore not doing a max row index + 1)
        Return TotalRecordsNotDeletedInTable(DtRow)
    End Function
    Private Function TotalRecordsNotDeletedInTable(DT As DataTable) As Integer
        'returns the total number of rows that have not been deleted (can have duplicate index's, therefore not doing a max row index + 1)
        Dim totalRows As Integer = DT.Rows.Count
        For Each dr As DataRow In DT.Rows
            If dr.RowState = DataRowState.Deleted Then totalRows -= 1
        Next

        Return totalRows
    End Function

    Private ReadOnly Property DsCell As DataSet
        Get
            Return m_modelState.HashTable("SecondaryDataset")
        End Get
    End Property
    Public ReadOnly Property DtCell As DataTable
        Get
            Return DsCell.Tables("CustomReportTemplateCell")
        End Get
    End Property
    Public ReadOnly Property CustomReportTemplateGUID As Guid
        Get
            ' Reads only the first main row, so an empty main table makes this throw.
            Dim hMain As New Common.Helpers.Table.CustomReport.Main(DtMain.Rows(0))
            Return hMain.Values.GUID
        End Get
    End Property

    Public Function GetColumnLookupManager() As ColumnLookupManager
        ' Each call builds a new lookup from the current tables. It does not follow changes made
        ' afterwards.
        Return New ColumnLookupManager(DtColumn)
    End Function
    Public Function GetRowLookupManager() As RowLookupManager
        Return New RowLookupManager(DtRow)
    End Function
    Public Function GetCellLookupManager() As CellLookupManager
        Return New CellLookupManager(Me, GetRowLookupManager(), GetColumnLookupManager)
    End Function

    Public ReadOnly Property HasChanges As Boolean
        Get
            ' True if either the cell dataset or the main dataset holds unsaved changes.
            Return DsCell.HasChanges OrElse DsRawData.HasChanges
        End Get
    End Property
    Public Sub ExportTemplate(exportFileName As String)
        'creates a new dataset (recreatees part of template but for export only) so no lookup of row, column, etc
        Dim ds As New DataSet
        ds.Tables.Add(DtMain.Copy())
        ds.Tables.Add(DtRow.Copy())
        ds.Tables.Add(DtColumn.Copy())
        ds.Tables.Add(DtCell.Copy())
        ' Accepting changes on the copies drops rows marked deleted from the export and leaves the
        ' live tables' change tracking as it was.
        ds.AcceptChanges()
        ' Written without a schema, because WriteXml defaults to XmlWriteMode.IgnoreSchema.
        ds.WriteXml(exportFileName)
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                m_modelState = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
End Namespace
