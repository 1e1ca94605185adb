' Builds the designer's grid data source from the raw report template: a DataTable with one string
' column per template column, one row per template row and a hidden GUID column. Row, column and
' cell display properties are attached to the table through the grid property managers. Every
' build runs columns, then rows, then cells over a fresh table. A change in the GridSize row or
' column count, or an explicit ReInitialize, discards the table, builds a new one and raises
' TemplateDataSourceChanged so consumers re-read DsTemplateDesigner.
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid.Column
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid.Row
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid.Cell
Imports System.Data



Namespace CustomReport.Base.Data
Public Class Template

  Private m_dtTemplateDesigner As DataTable
  Private m_rawData As Raw
  ''' <summary>
  ''' Held WithEvents so that a change in the row or column count rebuilds the table through the
  ''' handler below.
  ''' </summary>
  Private WithEvents m_gridSizeData As GridSize

  ''' <summary>
  ''' Raised after every rebuild, because DsTemplateDesigner then returns a different DataSet from
  ''' the one handed out before.
  ''' </summary>
  Public Event TemplateDataSourceChanged(sender As Object, e As System.EventArgs)

  ''' <summary>
  ''' The fields must be assigned before InitializeTemplateDesignerData runs, because every build
  ''' step reads the raw column, row and cell tables.
  ''' </summary>
  Friend Sub New(p_rawData As Raw, p_gridSizeData As GridSize)
    m_rawData = p_rawData
    m_gridSizeData = p_gridSizeData
    InitializeTemplateDesignerData()
  End Sub

  Private ReadOnly Property RawData As Raw
    Get
      Return m_rawData
    End Get
  End Property

  Private ReadOnly Property GridSizeData As GridSize
    Get
      Return m_gridSizeData
    End Get
  End Property

  ''' <summary>
  ''' Columns must come first: the row step looks up the GUID column, and the cell step writes into
  ''' rows and columns by position.
  ''' </summary>
  Private Sub InitializeTemplateDesignerData()
    Dim dtTemplate As New DataTable
    InitializeTemplateDesignerData_DoColumns(dtTemplate)
    InitializeTemplateDesignerData_DoRows(dtTemplate)
    InitializeTemplateDesignerData_DoCells(dtTemplate)

    'Actually putting dataTable in the dataSet
    Dim dsTemplate As New DataSet
    ' Adding the table to a DataSet lets DsTemplateDesigner reach it through DataTable.DataSet,
    ' which is Nothing for a table that belongs to no set.
    dsTemplate.Tables.Add(dtTemplate)

    'Keeping track of the datatable within the object for parent/child calls to it for adding/updating.
    m_dtTemplateDesigner = dtTemplate
  End Sub

  Private Sub InitializeTemplateDesignerData_DoColumns(dtTemplate As DataTable)
    'Column level properties
    Dim columnHelper As New Common.Helpers.Table.CustomReport.Column(RawData.DtColumn)
    Dim colManager As Common.Def.UIConcepts.Grid.Column.ColumnPropertyManager = Common.Def.UIConcepts.Grid.Column.ExtendedPropertyManager.CreatePropertyManagerForTable(dtTemplate)
    ' Tracks the highest ColumnIndex seen, index 0 included, so the hidden GUID column's
    ' properties land one index past it.
    Dim maxIndexUsed As Integer = -1
    For Each rowDR As DataRow In columnHelper.Table.Rows
      If rowDR.RowState = DataRowState.Deleted Then Continue For
      Dim colValues As Common.Helpers.Table.CustomReport.Column.FieldValueClass = columnHelper.GetRowValues(rowDR)

      Dim colProperties As Common.Def.UIConcepts.Grid.Column.SingleColumnProperties = colManager.GetColumnProperties(colValues.ColumnIndex)
      colProperties.ColumnWidth = colValues.ColumnWidth
      colProperties.DataKey = colValues.GUID.ToString
      maxIndexUsed = Math.Max(maxIndexUsed, colValues.ColumnIndex)

      ' Index 0 keeps its width and key properties but gets no DataTable column. Table position k
      ' therefore holds ColumnIndex k+1, which the cell step depends on when it writes to
      ' ColumnIndex - 1. This holds while raw column rows arrive in ascending index order.
      If colValues.ColumnIndex = 0 Then Continue For
      Dim dtColumn As DataColumn = New DataColumn(colProperties.DataKey, GetType(String))
      dtColumn.Caption = GetColumnNameByIndex(colValues.ColumnIndex)
      dtTemplate.Columns.Add(dtColumn)
    Next

    'Add a column for the Guid
    Dim guidColumn As DataColumn = New DataColumn("GUID", GetType(Guid))
    dtTemplate.Columns.Add(guidColumn)
    ' Example: column indexes 0 to 3 give data columns captioned A, B and C, and the GUID
    ' properties go to index 4.
    Dim guidProperty As Common.Def.UIConcepts.Grid.Column.SingleColumnProperties = colManager.GetColumnProperties(maxIndexUsed + 1)
    guidProperty.Visible = False
    guidProperty.DataKey = guidColumn.ColumnName
  End Sub

  Private Function GetColumnNameByIndex(columnIndex As Short) As String
    ' Indexes 1 to 26 map to letters by offset from A. For example, 3 gives 3 + 65 - 1 = 67, which
    ' is C. Values outside that range, such as 0 or 27, come back as their number.
    If (columnIndex < 1) OrElse (columnIndex > 26) Then Return columnIndex.ToString
    Return Chr(columnIndex + Asc("A") - 1).ToString
  End Function

  Private Sub InitializeTemplateDesignerData_DoRows(dtTemplate As DataTable)
    Dim rowHelper As New Common.Helpers.Table.CustomReport.Row(RawData.DtRow)
    Dim rowManager As Common.Def.UIConcepts.Grid.Row.RowPropertyManager = Common.Def.UIConcepts.Grid.Row.ExtendedPropertyManager.CreatePropertyManagerForTable(dtTemplate)
    Dim guidColumn As DataColumn = dtTemplate.Columns("GUID")
    For Each rowDR As DataRow In rowHelper.Table.Rows
      If rowDR.RowState = DataRowState.Deleted Then Continue For
      Dim rowValues As Common.Helpers.Table.CustomReport.Row.FieldValueClass = rowHelper.GetRowValues(rowDR)

      'Row level properties
      Dim rowProperties As Common.Def.UIConcepts.Grid.Row.SingleRowProperties = rowManager.GetRowProperties(rowValues.RowIndex)
      rowProperties.RowHeight = rowValues.RowHeight

      ' Row index 0 keeps its height property but gets no DataRow. Table row k therefore stands
      ' for RowIndex k+1, provided raw rows arrive in ascending order.
      If rowValues.RowIndex = 0 Then Continue For

      Dim templateDr As DataRow = dtTemplate.NewRow
      ' Each DataRow carries its template row's GUID in the hidden column.
      templateDr(guidColumn) = rowValues.GUID
      dtTemplate.Rows.Add(templateDr)
    Next
  End Sub

  Private Sub InitializeTemplateDesignerData_DoCells(dtTemplate As DataTable)
    Dim cellLookup As CellLookupManager = RawData.GetCellLookupManager
    Dim manager As Common.Def.UIConcepts.Grid.Cell.CellPropertyManager = Common.Def.UIConcepts.Grid.Cell.ExtendedPropertyManager.CreatePropertyManagerForTable(dtTemplate)

    'Simply loop through the rows and columns to add all of the cell data.
    Dim rowHelper As New Common.Helpers.Table.CustomReport.Row(RawData.DtRow)
    Dim colHelper As New Common.Helpers.Table.CustomReport.Column(RawData.DtColumn)
    ' Visits every non-deleted row and column pair, but only pairs that have an entry in the cell
    ' lookup produce a grid cell.
    For Each rowDR As DataRow In rowHelper.Table.Rows
      If rowDR.RowState = DataRowState.Deleted Then Continue For
      Dim rowValues As Common.Helpers.Table.CustomReport.Row.FieldValueClass = rowHelper.GetRowValues(rowDR)
      For Each colDR As DataRow In colHelper.Table.Rows
        If colDR.RowState = DataRowState.Deleted Then Continue For
        Dim colValues As Common.Helpers.Table.CustomReport.Column.FieldValueClass = colHelper.GetRowValues(colDR)
        If cellLookup.CellExists(rowValues.RowIndex, colValues.ColumnIndex) = False Then Continue For
        InitializeTemplateDesignerData_DoCells_UpdateSingleCell(cellLookup, dtTemplate, rowValues, colValues, manager)
      Next
    Next

  End Sub

  Private Sub InitializeTemplateDesignerData_DoCells_UpdateSingleCell(cellLookup As CellLookupManager, _
                                                                      dtTemplate As DataTable, _
                                                                      rowValues As Common.Helpers.Table.CustomReport.Row.FieldValueClass, _
                                                                      colValues As Common.Helpers.Table.CustomReport.Column.FieldValueClass, _
                                                                      gridCellManager As CellPropertyManager)

    Dim lookupCell As Common.Helpers.Table.CustomReport.Cell.FieldValueClass = cellLookup.CellValue(rowValues.RowIndex, colValues.ColumnIndex)
    ' Borders are always drawn black; only their style comes from the stored cell.
    Dim gridCell As Common.Def.UIConcepts.Grid.Cell.SingleCellProperties = gridCellManager.NewCell(rowValues.RowIndex, colValues.ColumnIndex)
    gridCell.CellText = lookupCell.CellText
    gridCell.RightEdge.BorderStyle = lookupCell.RightBorderStyle
    gridCell.RightEdge.Color = Drawing.Color.Black
    gridCell.BottomEdge.BorderStyle = lookupCell.BottomBorderStyle
    gridCell.BottomEdge.Color = Drawing.Color.Black
    gridCell.FontSize = lookupCell.FontSize
    gridCell.FontBold = lookupCell.FontBold
    gridCell.FontItalic = lookupCell.FontItalic
    gridCell.FontUnderline = lookupCell.FontUnderline

    gridCell.WrapText = lookupCell.WrapText

    InitializeTemplateDesignerData_DoCells_UpdateSingleCell_SetDataText(lookupCell, gridCell)

    gridCellManager.AddCell(rowValues.RowIndex, colValues.ColumnIndex, gridCell)
    If lookupCell.CellText <> String.Empty Then
      ' Cells in row 0 or column 0 still get grid properties through AddCell above, but their text
      ' is not written into the DataTable.
      If rowValues.RowIndex < 1 Then Return
      If colValues.ColumnIndex < 1 Then Return
      ' Example: text at row 2, column 3 goes to DataTable row 1, column position 2.
      Dim templateDr As DataRow = dtTemplate.Rows(rowValues.RowIndex - 1)
      templateDr(colValues.ColumnIndex - 1) = lookupCell.CellText
    End If

  End Sub

  Private Sub InitializeTemplateDesignerData_DoCells_UpdateSingleCell_SetDataText(lookupCell As Common.Helpers.Table.CustomReport.Cell.FieldValueClass,
                                                                                  singleCell As Common.Def.UIConcepts.Grid.Cell.SingleCellProperties)
    ' Sets the note shown for a linked cell. Table data needs both a table and a field name.
    ' Workflow custom field data needs a non-empty GUID. Every other category needs a special
    ' value other than None. In each branch, anything less leaves the text empty.
    If lookupCell.DataCategory = CustomReportTemplateCell.DataCategoryValues.TABLE_DATA Then
      If lookupCell.RelatedTableData <> String.Empty AndAlso lookupCell.RelatedFieldData <> String.Empty Then
        singleCell.RelatedDataText = "Table: " & lookupCell.RelatedTableData & ", Field: " & lookupCell.RelatedFieldData
      Else
        singleCell.RelatedDataText = String.Empty
      End If
    ElseIf lookupCell.DataCategory = CustomReportTemplateCell.DataCategoryValues.WORK_FLOW_CUSTOM_FIELD_DATA Then
      If lookupCell.WorkOrderCustomFieldGUID <> Guid.Empty Then
        singleCell.RelatedDataText = "(linked to work flow custom field)"
      Else
        singleCell.RelatedDataText = String.Empty
      End If
    Else
      If lookupCell.SpecialDataValue <> CustomReportTemplateCell.SpecialReportInformationFields.None Then
        singleCell.RelatedDataText = "(linked to custom report field)"
      Else
        singleCell.RelatedDataText = String.Empty
      End If
    End If
  End Sub

  Public ReadOnly Property DsTemplateDesigner As DataSet
    Get
      ' Reads through the current table, so after a rebuild this returns the new DataSet.
      Return m_dtTemplateDesigner.DataSet
    End Get
  End Property

  ''' <summary>
  ''' Rebuilds first so that listeners reacting to the event see the resized table.
  ''' </summary>
  Private Sub m_gridSizeData_RowOrColumnCountChanged(sender As Object, e As System.EventArgs) Handles m_gridSizeData.RowOrColumnCountChanged
    InitializeTemplateDesignerData()
    RaiseEvent TemplateDataSourceChanged(Me, e)
  End Sub

  Public ReadOnly Property RowPropertyManager As Common.Def.UIConcepts.Grid.Row.RowPropertyManager
    Get
      ' A new manager is built over the current table on each access, so callers should not hold
      ' the result across a rebuild.
      Dim rowManager As New Common.Def.UIConcepts.Grid.Row.ExtendedPropertyManager(m_dtTemplateDesigner)
      Return rowManager.GetPropertyManager
    End Get
  End Property

  Friend Sub ReInitialize()
    ' Reindexing runs before the rebuild, so the row and column indexes read back are already
    ' renumbered.
    GridSizeData.ReindexRowsAndColumns()
    InitializeTemplateDesignerData()
    RaiseEvent TemplateDataSourceChanged(Me, New System.EventArgs)
  End Sub

End Class
End Namespace
