' Tracks where a custom report template is being written in an Excel worksheet: the current Excel
' row, column and cell, and the template row and column values they map to. The exporter moves
' rows with MoveNextExcelRow and sets ColValues before calling TrySetCurrentExcelColumn. Both keep
' ExcelCell at the intersection of the current row and column, and the border, value and merge
' code writes to that cell. Border lookups go through CellLookup by template row and column index.
' PendingMerge and SkippedPreviousRow carry state from one cell or row to the next.
' PendingMergedCellRegion records a one-row column span that is waiting to be merged.
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport.Column
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport.Row
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell

Imports Unique.CAIRS.Core.Business.CustomReport.Base.Data

Imports Infragistics.Documents.Report.Report
Imports Infragistics.Documents.Report.Document
Imports Unique.CAIRS.Common.ExportBase
Imports Infragistics.Excel
Imports Infragistics.Documents.Report.Section

Namespace CustomReport.CoreCommand.ExportData
    Friend Class ExcelGridCursor

        Public ExcelWorkSheet As Worksheet

        ''' <summary>
        ''' Starts at -1 so the first MoveNextExcelRow lands on row 0.
        ''' </summary>
        Private m_excelRowIndex As Integer = -1
        Private m_excelRow As WorksheetRow
        Private m_excelColumn As WorksheetColumn
        Private m_excelCell As WorksheetCell
        Public RowValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Row.FieldValueClass
        Public ColValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Column.FieldValueClass
        Public CellLookup As CellLookupManager
        Public LstColumnsInGrid As List(Of Unique.CAIRS.Common.Helpers.Table.CustomReport.Column.FieldValueClass)

        ''' <summary>
        ''' Factor applied to template row heights, taken from the VB6 twips-per-pixel value when
        ''' the cursor is constructed.
        ''' </summary>
        Private m_heightMultipleForExcelRows As Single = Compatibility.VB6.Support.TwipsPerPixelY

        ''' <summary>
        ''' Requires RowValues and ExcelRow to be set. Example: a factor of 15 and a RowHeight of 20
        ''' give a height of 300, rounded by CInt.
        ''' </summary>
        Public Sub SetRowHeight()
            ExcelRow.Height = CInt(RowValues.RowHeight * m_heightMultipleForExcelRows)
        End Sub

        Public ReadOnly Property HeightMultipleForExcelRows() As Single
            Get
                Return m_heightMultipleForExcelRows
            End Get
        End Property

        ''' <summary>
        ''' Advances to the next worksheet row and makes it current, so rows 0 through 65535 can be
        ''' reached. Once the index reaches UShort.MaxValue, the row is cleared, which also clears
        ''' ExcelCell. False then tells the caller there is no room left.
        ''' </summary>
        Public Function MoveNextExcelRow() As Boolean
            If m_excelRowIndex >= UShort.MaxValue Then
                ExcelRow = Nothing
                Return False
            End If

            m_excelRowIndex += 1
            ExcelRow = ExcelWorkSheet.Rows(m_excelRowIndex)
            Return True
        End Function
        ''' <summary>
        ''' Setting the row recomputes ExcelCell, so with the column unchanged the cell moves to the
        ''' same column of the new row.
        ''' </summary>
        Public Property ExcelRow() As WorksheetRow
            Get
                Return m_excelRow
            End Get
            Set(ByVal value As WorksheetRow)
                m_excelRow = value
                TrySetCurrentExcelCell()
            End Set
        End Property
        Public ReadOnly Property ExcelColumn() As WorksheetColumn
            Get
                Return m_excelColumn
            End Get
        End Property
        Public ReadOnly Property ExcelCell() As WorksheetCell
            Get
                Return m_excelCell
            End Get
        End Property

        ''' <summary>
        ''' Maps the template column to the Excel column one to its left, so template column 1
        ''' becomes Excel column 0. The column is cleared first, so on a False result ExcelColumn is
        ''' Nothing while ExcelCell is left as it was.
        ''' </summary>
        Public Function TrySetCurrentExcelColumn() As Boolean
            m_excelColumn = Nothing

            Dim columnIndex As Int16 = CShort(ColValues.ColumnIndex - 1)
            ' A template column index of 0 or below has no Excel column.
            If columnIndex < 0 Then
                Return False '(Spot for Row Score Columns)
            End If

            m_excelColumn = ExcelWorkSheet.Columns(columnIndex)
            TrySetCurrentExcelCell()
            Return True
        End Function


        ''' <summary>
        ''' A cell exists only when both a row and a column are current; otherwise it is cleared.
        ''' </summary>
        Private Sub TrySetCurrentExcelCell()
            If ExcelRow IsNot Nothing AndAlso ExcelColumn IsNot Nothing Then
                m_excelCell = ExcelRow.Cells(ExcelColumn.Index)
            Else
                m_excelCell = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Template borders are stored only as the bottom and right edges of each cell. The cell
        ''' above therefore supplies this cell's top border, the cell to the left supplies its left
        ''' border, and the current cell supplies its own right and bottom borders. Borders of style
        ''' None are not written, and every written border is black. ExcelCell must be set before
        ''' this is called.
        ''' </summary>
        Public Sub SetBordersIfNeeded()
            Dim currentCell As Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell.FieldValueClass = Nothing

            Dim bdStyle As Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style

            If TryGetCellAbove(currentCell) Then
                bdStyle = currentCell.BottomBorderStyle
                If bdStyle <> Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style.None Then
                    ExcelCell.CellFormat.TopBorderColor = Drawing.Color.Black
                    ExcelCell.CellFormat.TopBorderStyle = GetExcelBorderStyle(bdStyle)
                End If
            End If

            If TryGetCellLeft(currentCell) Then
                bdStyle = currentCell.RightBorderStyle
                If bdStyle <> Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style.None Then
                    ExcelCell.CellFormat.LeftBorderColor = Drawing.Color.Black
                    ExcelCell.CellFormat.LeftBorderStyle = GetExcelBorderStyle(bdStyle)
                End If
            End If

            If TryGetCellCurrent(currentCell) Then
                bdStyle = currentCell.RightBorderStyle
                If bdStyle <> Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style.None Then
                    ExcelCell.CellFormat.RightBorderColor = Drawing.Color.Black
                    ExcelCell.CellFormat.RightBorderStyle = GetExcelBorderStyle(bdStyle)
                End If
                bdStyle = currentCell.BottomBorderStyle
                If bdStyle <> Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style.None Then
                    ExcelCell.CellFormat.BottomBorderColor = Drawing.Color.Black
                    ExcelCell.CellFormat.BottomBorderStyle = GetExcelBorderStyle(bdStyle)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Only SingleLine and Dashed map to Excel styles. Any other value, None included, throws,
        ''' which is why the callers filter out None first.
        ''' </summary>
        Private Function GetExcelBorderStyle(ByVal uniqueBorderStyle As Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style) As CellBorderLineStyle
            Select Case uniqueBorderStyle
                Case Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style.SingleLine
                    Return CellBorderLineStyle.Thin
                Case Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style.Dashed
                    Return CellBorderLineStyle.OutlineDashed
                Case Else
                    Throw New ApplicationException("Line Style not supported.  Style = " & uniqueBorderStyle.ToString)
            End Select
        End Function

        ''' <summary>
        ''' Looks up the template cell one row up in the same column; what row 1 finds at row 0
        ''' depends on CellLookup.
        ''' </summary>
        Private Function TryGetCellAbove(ByRef cellValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell.FieldValueClass) As Boolean
            Return CellLookup.TryGetCell(CShort(RowValues.RowIndex - 1), ColValues.ColumnIndex, cellValues)
        End Function


        Private Function TryGetCellLeft(ByRef cellValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell.FieldValueClass) As Boolean
            Return CellLookup.TryGetCell(RowValues.RowIndex, CShort(ColValues.ColumnIndex - 1), cellValues)
        End Function

        Public Function TryGetCellCurrent(ByRef cellValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell.FieldValueClass) As Boolean
            Return TryGetCell(RowValues, ColValues, cellValues)
        End Function

        ''' <summary>
        ''' Looks up a template cell by the row index and column index of the given values and
        ''' returns it through cellValues.
        ''' </summary>
        Public Function TryGetCell(ByVal p_rowValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Row.FieldValueClass, ByVal p_colValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Column.FieldValueClass, ByRef cellValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell.FieldValueClass) As Boolean
            Return CellLookup.TryGetCell(p_rowValues.RowIndex, p_colValues.ColumnIndex, cellValues)
        End Function

        ''' <summary>
        ''' Set when a wrap-text cell is written and widened over the empty columns that follow it.
        ''' It becomes a worksheet merge when a later non-empty cell or the end of the row is
        ''' reached.
        ''' </summary>
        Public Property PendingMerge As PendingMergedCellRegion
        ''' <summary>
        ''' True when the last row was left empty by its skip-if-no-data check. The next row then
        ''' reuses that Excel row instead of advancing.
        ''' </summary>
        Public Property SkippedPreviousRow As Boolean

    End Class


    ''' <summary>
    ''' A column span on the current row waiting to be merged. It starts as the single current Excel
    ''' column, so ExcelColumn must be set when it is created.
    ''' </summary>
    Friend Class PendingMergedCellRegion
        Public FirstColumn As Integer
        Public LastColumn As Integer

        Public Sub New(ByVal gridCursor As ExcelGridCursor)
            FirstColumn = gridCursor.ExcelColumn.Index
            LastColumn = gridCursor.ExcelColumn.Index
        End Sub

        ''' <summary>
        ''' True only once LastColumn has been extended past FirstColumn, so a single column is
        ''' never merged.
        ''' </summary>
        Public ReadOnly Property HasRange() As Boolean
            Get
                Return (FirstColumn < LastColumn)
            End Get
        End Property

    End Class
End Namespace
