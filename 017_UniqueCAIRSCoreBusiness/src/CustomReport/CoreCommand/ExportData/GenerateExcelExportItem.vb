' Writes a custom report template and its data into an Excel worksheet; the PDF, XML and tab-text
' exports throw. The export runs twice, each time with a fresh ExcelGridCursor. A first pass lays
' out rows, borders and pages only to count the pages. A second pass, with FinalizeExport set,
' also writes row heights, fonts, values and merges. Each pass sizes the columns and builds row
' groups from the template rows, then walks pages and groups, repeating each group's rows once per
' data item. Wrap-text cells are merged across the empty columns to their right.
Option Strict Off
Option Explicit On 

Imports System.Data
Imports System.Drawing.Printing
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport.Row
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport.Column
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport.Main

Imports Infragistics.Excel
Imports Infragistics.Documents.Report.Section
Imports Infragistics.Documents.Report.Document
Imports Infragistics.Documents.Report.Report
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid
Imports UniqueExportBase = Unique.CAIRS.Common.ExportBase.UniqueExportBase

Namespace CustomReport.CoreCommand.ExportData
Friend Class GenerateExcelExportItem
  Inherits ExportableBaseObject

  Private m_reportBuilder As ReportBuilder
  Private m_reportTemplate As Template
  Private m_rootTable As Transfer.Data.Table
  ''' <summary>
  ''' Template settings are read once in the constructor; only PageReportWhenOutOfSpace is used
  ''' here.
  ''' </summary>
  Private m_settings As Unique.CAIRS.Common.Helpers.Table.CustomReport.Main.FieldValueClass

  Public Sub New(ByVal p_reportBuilder As ReportBuilder, _
                 ByVal p_reportTemplate As Template, _
                 ByVal p_tblRelatedData As Transfer.Data.Table, _
                 ByVal p_currencySymbol As String)
    m_reportBuilder = p_reportBuilder
    m_reportTemplate = p_reportTemplate
    m_rootTable = p_tblRelatedData
    m_settings = m_reportTemplate.Data.GetTemplateSettings()
    CurrencySymbol = p_currencySymbol
  End Sub

  Private Property CurrencySymbol As String

  Private ReadOnly Property ReportTemplate() As Template
    Get
      Return m_reportTemplate
    End Get
  End Property

  Private ReadOnly Property RootTable As Transfer.Data.Table
    Get
      Return m_rootTable
    End Get
  End Property

  Public Overrides Function DoPDFExport(ByVal exportManager As UniqueExportBase, ByVal mySection As ISection, ByVal isFirstSection As Boolean) As Boolean
    Throw New ApplicationException("PDF Export not supported")
  End Function

  Public Overrides Function DoXMLExport(ByVal exportManager As UniqueExportBase) As Boolean
    Throw New ApplicationException("XML Export not supported")
  End Function

  Public Overrides Function DoTabTextExport(ByVal exportManager As UniqueExportBase) As Boolean
    Throw New ApplicationException("Tab-delimited text export not supported")
  End Function

  Public Overrides ReadOnly Property ExportIsAsyncronous As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property ExcelExportSupported As Boolean
    Get
      Return True
    End Get
  End Property

  ''' <summary>
  ''' The first pass writes no cell values or row heights; it only ends with TotalPages set. The
  ''' second pass then knows the last page number, which last-page-only groups compare against.
  ''' </summary>
  Public Overrides Sub DoExcelExport_ExportData(ByVal sheet As Infragistics.Excel.Worksheet)
    Dim myPageInfo As New PageInfo
    DoExcelCustomReportExport(sheet, myPageInfo)

    myPageInfo.FinalizeExport = True

    DoExcelCustomReportExport(sheet, myPageInfo)
  End Sub



  ''' <summary>
  ''' A new cursor makes the Excel row index restart at -1 on each pass. Columns must be set up
  ''' first, because every row walks LstColumnsInGrid. The first page is opened before the loop and
  ''' each later page by the Loop While test. Only a NoMoreExcelRows result stops the export; any
  ''' other result moves on to the next group. The page number reached at the end becomes
  ''' TotalPages.
  ''' </summary>
  Private Sub DoExcelCustomReportExport(ByVal sheet As Infragistics.Excel.Worksheet, _
                                        ByVal myPageInfo As PageInfo)
    Dim gridCursor As New ExcelGridCursor
    gridCursor.ExcelWorkSheet = sheet
    gridCursor.CellLookup = ReportTemplate.Data.RawData.GetCellLookupManager()

    DoExcelCustomReportExport_InitializeColumns(gridCursor)
    Dim rowGroupManager As ReportRowGroupManager = GetReportRowGroupManager(gridCursor)
    rowGroupManager.MoveNextPage()
    Do
      For Each rowGroup As ReportRowGroup In rowGroupManager
        If DoExcelCustomReportExport_UpdateGroup(gridCursor, rowGroup, myPageInfo) = ExportGroupResult.NoMoreExcelRows Then
          Exit Do
        End If
      Next
    Loop While rowGroupManager.MoveNextPage()

    myPageInfo.TotalPages = rowGroupManager.PageNumber
  End Sub


  Private Enum ExportGroupResult
    NoMoreExcelRows
    NoMoreGroupData
    PageFull
    Success
  End Enum
  ''' <summary>
  ''' Writes the group's rows once per data item. A group is initialized and moved to its first item
  ''' only on its first visit. A group that returns PageFull therefore keeps its current item and
  ''' resumes from it on a later page.
  ''' </summary>
  Private Function DoExcelCustomReportExport_UpdateGroup(ByVal gridCursor As ExcelGridCursor, _
                                                         ByVal group As ReportRowGroup, _
                                                         ByVal myPageInfo As PageInfo) As ExportGroupResult

    If Not group.IsInitialized Then
      group.Initialize()
      group.MoveNextData()
    End If

    Dim dataIteration As Integer = 0

    Do
      Dim isRepeatingGroup As Boolean = (dataIteration > 0)

      If m_settings.PageReportWhenOutOfSpace Then
        If group.IsForLastPageOnly = False Then
          ' Skip-if-no-data rows are checked without writing, so their SkipThisRow flags are known
          ' before the group height is measured.
          For Each rowValue As Unique.CAIRS.Common.Helpers.Table.CustomReport.Row.FieldValueClass In group.Rows
            If rowValue.SkipIfNoData Then
              rowValue.SkipThisRow = Not DoExcelCustomReportExport_UpdateGroup_UpdateCellsInRow(gridCursor, group, myPageInfo, True)
            End If
          Next
          Dim myGroupHeight As Integer = group.CalculateHeight(isRepeatingGroup)
          ' When ShrinkReport refuses the group's height, the group is deferred with PageFull. The
          ' exception is a first-page-only group on page 1, which is written anyway.
          If group.Manager.ShrinkReport(myGroupHeight) = False Then
            Dim shouldPrint As Boolean = False
            If group.IsForFirstPageOnly Then
              If group.Manager.PageNumber = 1 Then
                shouldPrint = True
              End If
            End If
            If Not shouldPrint Then
              Return ExportGroupResult.PageFull
            End If
          End If
        End If
      End If

      For Each rowValue As Unique.CAIRS.Common.Helpers.Table.CustomReport.Row.FieldValueClass In group.Rows
        gridCursor.RowValues = rowValue

        ' After a skipped row that Excel row was never filled, so this template row is written
        ' into it rather than leaving a blank line.
        If Not gridCursor.SkippedPreviousRow Then
          If gridCursor.MoveNextExcelRow() = False Then
            Return ExportGroupResult.NoMoreExcelRows
          End If
        End If

        If myPageInfo.FinalizeExport Then
          gridCursor.SetRowHeight()
        End If


        ' The check-only call reports whether any cell in the row has data. A row with none is
        ' skipped, and its Excel row is handed on to the next row.
        If gridCursor.RowValues.SkipIfNoData Then
          gridCursor.SkippedPreviousRow = Not DoExcelCustomReportExport_UpdateGroup_UpdateCellsInRow(gridCursor, group, myPageInfo, True)

          If gridCursor.SkippedPreviousRow Then
            Continue For
          End If
        End If

        DoExcelCustomReportExport_UpdateGroup_UpdateCellsInRow(gridCursor, group, myPageInfo, False)
        gridCursor.SkippedPreviousRow = False
      Next

      ' First-page-only and last-page-only groups stop after one data item when they are not on
      ' their own page.
      If group.IsForLastPageOnly Then
        If group.Manager.PageNumber <> myPageInfo.TotalPages Then
          Exit Do
        End If
      End If
      If group.IsForFirstPageOnly Then
        If group.Manager.PageNumber <> 1 Then
          Exit Do
        End If
      End If
      If Not group.MoveNextData() Then
        Exit Do
      End If
      dataIteration += 1
    Loop

    Return ExportGroupResult.Success
  End Function


  ''' <summary>
  ''' Walks every grid column for the current row, applying borders and filling cells, and returns
  ''' True when at least one cell has content. With checkForDataOnly set, it writes no values,
  ''' though borders are still applied. An empty cell widens any pending merge. For example, wrap
  ''' text at Excel column 2 with columns 3 and 4 empty ends up merged over columns 2 to 4.
  ''' </summary>
  Private Function DoExcelCustomReportExport_UpdateGroup_UpdateCellsInRow(ByVal gridCursor As ExcelGridCursor, _
                                                                          ByVal group As ReportRowGroup, _
                                                                          ByVal myPageInfo As PageInfo, _
                                                                          ByVal checkForDataOnly As Boolean) As Boolean

    Dim nonEmptyCellCreatedSomewhere As Boolean = False

    For Each columnValue As Unique.CAIRS.Common.Helpers.Table.CustomReport.Column.FieldValueClass In gridCursor.LstColumnsInGrid
      gridCursor.ColValues = columnValue

      If Not gridCursor.TrySetCurrentExcelColumn() Then
        'Belt and Suspenders condition (Shouldn't happen)
        Continue For
      End If


      gridCursor.SetBordersIfNeeded()

      Dim nonEmptyCell As Boolean = False
      Dim shouldLoadCell As Boolean = DoExcelCustomReportExport__UpdateCellsInRow_ShouldLoadCell(gridCursor, group, myPageInfo)

      If shouldLoadCell Then
        Dim cellValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell.FieldValueClass = Nothing
        If gridCursor.TryGetCellCurrent(cellValues) Then
          nonEmptyCell = DoExcelCustomReportExport_UpdateGroup_UpdateCell( _
             gridCursor, _
             cellValues, _
             group, _
             myPageInfo, _
             checkForDataOnly)
        End If
      End If

      If Not nonEmptyCell Then
        ExpandPendingMergeIfAny(gridCursor)
      Else
        nonEmptyCellCreatedSomewhere = True
      End If
    Next

    ' A merge still open here comes from a wrap-text cell whose later columns were all empty; it
    ' is committed at the end of the row.
    If nonEmptyCellCreatedSomewhere Then
      AddPendingMergeIfAny(gridCursor)
    End If

    Return nonEmptyCellCreatedSomewhere
  End Function

  ''' <summary>
  ''' Cells of last-page-only groups load only on the page equal to TotalPages, and cells of
  ''' first-page-only groups only on page 1. Cells of all other groups always load.
  ''' </summary>
  Private Function DoExcelCustomReportExport__UpdateCellsInRow_ShouldLoadCell _
      (ByVal gridCursor As ExcelGridCursor, _
       ByVal group As ReportRowGroup, _
       ByVal myPageInfo As PageInfo) As Boolean

    If group.IsForLastPageOnly AndAlso group.Manager.PageNumber <> myPageInfo.TotalPages Then
      Return False
    ElseIf group.IsForFirstPageOnly AndAlso group.Manager.PageNumber <> 1 Then
      Return False
    End If
    Return True
  End Function

  ''' <summary>
  ''' Treats Nothing, DBNull and any value whose text is empty as no data.
  ''' </summary>
  Private Function DataIsNullOrEmpty(ByVal data As Object) As Boolean
    Return (data Is Nothing OrElse data Is DBNull.Value OrElse _
                data.ToString = String.Empty)
  End Function

  ''' <summary>
  ''' Returns whether the cell has content and writes it only on the final, non-check pass. In
  ''' check-only mode only data counts, so a cell with template text but no data reports empty.
  ''' Otherwise a cell is empty only when both data and text are missing.
  ''' </summary>
  Private Function DoExcelCustomReportExport_UpdateGroup_UpdateCell(ByVal gridCursor As ExcelGridCursor, _
                                                                    ByVal cellValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell.FieldValueClass, _
                                                                    ByVal group As ReportRowGroup, _
                                                                    ByVal myPageInfo As PageInfo, _
                                                                    ByVal checkForDataOnly As Boolean) As Boolean

    Dim relatedDataProps As Transfer.Data.CellDataProperties = m_reportBuilder.GetCellDataSource(cellValues)

    Try
      Dim rdata As Object = group.GetDataIfAvailable(relatedDataProps, cellValues)
      Dim noData As Boolean = DataIsNullOrEmpty(rdata)
      If checkForDataOnly AndAlso noData Then
        Return False
      End If
      Dim mytext As String = cellValues.CellText
      If noData AndAlso String.IsNullOrEmpty(mytext) Then
        Return False
      End If
      ' First pass or check-only: reports the cell as non-empty without touching the worksheet.
      If checkForDataOnly OrElse Not myPageInfo.FinalizeExport Then
        Return True
      End If

      ' This cell ends any spill range started by an earlier wrap-text cell in the row, so that
      ' range is merged before this cell is formatted.
      AddPendingMergeIfAny(gridCursor)

      Dim cellFormatString As String

      With gridCursor.ExcelCell.CellFormat.Font
        .Name = "Segoe UI"
        .Height = CalculateFontHeight(cellValues)
        .Bold = BooleanToExcelBoolean(cellValues.FontBold)
        .Italic = BooleanToExcelBoolean(cellValues.FontItalic)
        .UnderlineStyle = If(cellValues.FontUnderline, FontUnderlineStyle.Single, FontUnderlineStyle.None)
      End With

      If cellValues.WrapText Then
        gridCursor.ExcelCell.CellFormat.WrapText = ExcelDefaultableBoolean.True
        gridCursor.ExcelCell.CellFormat.VerticalAlignment = VerticalCellAlignment.Top
        ' A wrap-text cell opens a new pending merge at its own column, which later empty cells
        ' widen.
        gridCursor.PendingMerge = New PendingMergedCellRegion(gridCursor)
      End If

      cellFormatString = GetCellFormatString(rdata, relatedDataProps, cellValues)

      ' With no template text, the raw value is stored so Excel keeps its type, and any currency
      ' format is applied as a cell format.
      If mytext = String.Empty Then
        'Data cells

        If cellFormatString <> String.Empty Then
          gridCursor.ExcelCell.CellFormat.FormatString = cellFormatString
        End If

        gridCursor.ExcelCell.Value = rdata

      Else
        'Text cells only

        If rdata Is Nothing Then
          gridCursor.ExcelCell.Value = mytext
        Else
          ' Here the data is turned into text with Format$ before joining, and DataPosition
          ' decides which side of the template text it goes on.
          If cellFormatString <> String.Empty Then
            'Use Format$ function, since we are concatenating strings.
            rdata = Format$(rdata, cellFormatString)
          End If
          If cellValues.DataPosition = Unique.CAIRS.Common.Schema.CustomReportTemplateCell.DataPosition.Before_Text Then
            gridCursor.ExcelCell.Value = (mytext + Unique.Utilities.StringManip.ObjectToString(rdata))
          Else
            gridCursor.ExcelCell.Value = (Unique.Utilities.StringManip.ObjectToString(rdata) + mytext)
          End If
        End If


      End If
      Return True
    Catch ex As Exception
      ' Rethrows with the field's display name, or its field name when no display name is set.
      ' Without data properties, the original exception is rethrown unchanged.
      If relatedDataProps IsNot Nothing Then
        Dim fieldName As String = relatedDataProps.RelatedDisplayField
        If fieldName = String.Empty Then
          fieldName = relatedDataProps.FieldName
        End If
        Throw New Exception("Failed to set data value for field, " & fieldName, ex)
      End If
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Turns the pending span into a merge on the current row, unless it is a single column or
  ''' overlaps a region already merged on that row. The pending merge is cleared in every case, so
  ''' each span is committed at most once.
  ''' </summary>
  Private Sub AddPendingMergeIfAny(ByVal gridCursor As ExcelGridCursor)
    Dim pendingMerge As PendingMergedCellRegion = gridCursor.PendingMerge
    If pendingMerge Is Nothing Then
      Return
    End If

    If pendingMerge.HasRange Then
      Dim rowIndex As Integer = gridCursor.ExcelRow.Index
      Dim mergedRegions As WorksheetMergedCellsRegionCollection = gridCursor.ExcelWorkSheet.MergedCellsRegions
      Dim cellIsPartOfExistingRegion As Boolean = False
      If mergedRegions.Count > 0 Then
        For Each mergedRange As WorksheetMergedCellsRegion In mergedRegions
          ' A region covering this row overlaps unless it lies wholly to the right or wholly to
          ' the left of the pending columns.
          If mergedRange.FirstRow <= rowIndex AndAlso mergedRange.LastRow >= rowIndex Then
            If mergedRange.FirstColumn > pendingMerge.LastColumn Then
              Continue For
            End If
            If mergedRange.LastColumn < pendingMerge.FirstColumn Then
              Continue For
            End If
            cellIsPartOfExistingRegion = True

          End If
        Next
      End If
      If Not cellIsPartOfExistingRegion Then
        mergedRegions.Add(rowIndex, gridCursor.PendingMerge.FirstColumn, _
                            rowIndex, gridCursor.PendingMerge.LastColumn)
      End If
    End If
    gridCursor.PendingMerge = Nothing
  End Sub

  Private Sub ExpandPendingMergeIfAny(ByVal gridCursor As ExcelGridCursor)
    If gridCursor.PendingMerge Is Nothing Then
      Return
    End If
    gridCursor.PendingMerge.LastColumn = gridCursor.ExcelColumn.Index
  End Sub

  ''' <summary>
  ''' Only currency fields get a format. A field counts as currency when its name contains cost or
  ''' charge in any letter case, such as TotalCost, and the format uses the constructor's currency
  ''' symbol. Null data gets no format.
  ''' </summary>
  Private Function GetCellFormatString(ByVal data As Object, _
                                       ByVal relatedDataProps As Transfer.Data.CellDataProperties, _
                                       ByVal cellValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell.FieldValueClass) As String
    If data Is Nothing OrElse data Is DBNull.Value Then
      Return String.Empty
    End If

    Dim isCurrency As Boolean = False

    If InStr(relatedDataProps.FieldName, "cost", CompareMethod.Text) > 0 Then
      isCurrency = True
    ElseIf InStr(relatedDataProps.FieldName, "charge", CompareMethod.Text) > 0 Then
      isCurrency = True
    End If

    If isCurrency Then
      Return Unique.Utilities.UCConstants.Currency.decimalDigitOpt(CurrencySymbol, False)
    End If

    Return String.Empty
  End Function

  ''' <summary>
  ''' Excel font heights are in twentieths of a point, so a 10 point font gives 200.
  ''' </summary>
  Private Function CalculateFontHeight(ByVal cellValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell.FieldValueClass) As Integer
    Return (cellValues.FontSize * 20)
  End Function

  Private Function BooleanToExcelBoolean(ByVal value As Boolean) As ExcelDefaultableBoolean
    If value Then
      Return ExcelDefaultableBoolean.True
    Else
      Return ExcelDefaultableBoolean.False
    End If
  End Function

  Private Sub DoExcelCustomReportExport_UpdateRow(ByVal gridCursor As ExcelGridCursor)
    gridCursor.SetRowHeight()

    For Each columnValue As Unique.CAIRS.Common.Helpers.Table.CustomReport.Column.FieldValueClass In gridCursor.LstColumnsInGrid
      gridCursor.ColValues = columnValue

      If Not gridCursor.TrySetCurrentExcelColumn() Then
        'Belt and Suspenders condition (Shouldn't happen)
        Continue For
      End If

      gridCursor.SetBordersIfNeeded()

      Dim cellValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Cell.FieldValueClass = Nothing
      If gridCursor.TryGetCellCurrent(cellValues) Then
        Dim standardValue As Object = Nothing

        Dim cellText As String = cellValues.CellText

        If cellText <> String.Empty OrElse standardValue IsNot Nothing Then
          gridCursor.ExcelCell.CellFormat.Font.Name = "Segoe UI"
          gridCursor.ExcelCell.CellFormat.Font.Height = 8

          If cellText = String.Empty Then
            'Data cells
            gridCursor.ExcelCell.Value = standardValue
          Else
            'Text cells only
            If cellValues.DataPosition = Unique.CAIRS.Common.Schema.CustomReportTemplateCell.DataPosition.Before_Text Then
              gridCursor.ExcelCell.Value = (cellText + Unique.Utilities.StringManip.ObjectToString(standardValue))
            Else
              gridCursor.ExcelCell.Value = (Unique.Utilities.StringManip.ObjectToString(standardValue) + cellText)
            End If
          End If
        End If
      End If
    Next
  End Sub

  ''' <summary>
  ''' Sets each Excel column's width from its template width, scaled by the pixel width of a 0 drawn
  ''' in Arial at the workbook's default size (its height in twentieths of a point divided by 20).
  ''' Every template column, including one without an Excel column, goes into the list that row
  ''' processing walks. Example: width 100 and a measured 7 give 100 * 590 \ 7 = 8428.
  ''' </summary>
  Private Sub DoExcelCustomReportExport_InitializeColumns(ByVal gridCursor As ExcelGridCursor)
    Const TOTAL_WIDTH As Integer = 590
    Dim numCharInTotal As Integer

    '(Used to evaluate Column Widths)
    Using arialFont As New System.Drawing.Font("Arial", CType(gridCursor.ExcelWorkSheet.Workbook.DefaultFontHeight / 20, Single))
      numCharInTotal = CType(System.Windows.Forms.TextRenderer.MeasureText("0", arialFont).Width, Integer)
    End Using
    Dim columnTable As New Unique.CAIRS.Common.Helpers.Table.CustomReport.Column(ReportTemplate.Data.RawData.DtColumn)

    Dim colValuesLst As New List(Of Unique.CAIRS.Common.Helpers.Table.CustomReport.Column.FieldValueClass)

    For Each drow As DataRow In columnTable.Table.Rows
      gridCursor.ColValues = columnTable.GetRowValues(drow)
      colValuesLst.Add(gridCursor.ColValues)
      If Not gridCursor.TrySetCurrentExcelColumn() Then
        Continue For
      End If
      Dim excelColWidth As Integer = CType((gridCursor.ColValues.ColumnWidth * TOTAL_WIDTH) \ numCharInTotal, Integer)

      gridCursor.ExcelColumn.Width = excelColWidth

    Next
    gridCursor.LstColumnsInGrid = colValuesLst
  End Sub

  ''' <summary>
  ''' Groups template rows in table order, leaving out rows with an index below 1. Each row starts a
  ''' new group unless KeepWithPreviousRowResolved ties it to the group before. For rows 1, 2 and 3
  ''' where only row 2 keeps with the previous row, the groups are {1, 2} and {3}. The manager is
  ''' locked once all groups are built.
  ''' </summary>
  Private Function GetReportRowGroupManager(ByVal gridCursor As ExcelGridCursor) As ReportRowGroupManager
    Dim manager As New ReportRowGroupManager(m_rootTable, gridCursor, m_reportBuilder)
    Dim reportGroup As ReportRowGroup = Nothing

    Dim rowTable As New Unique.CAIRS.Common.Helpers.Table.CustomReport.Row(ReportTemplate.Data.RawData.DtRow)

    For Each drow As DataRow In rowTable.Table.Rows
      Dim rowValues As Unique.CAIRS.Common.Helpers.Table.CustomReport.Row.FieldValueClass = rowTable.GetRowValues(drow)
      If rowValues.RowIndex < 1 Then
        Continue For
      End If
      If reportGroup Is Nothing OrElse Not rowValues.KeepWithPreviousRowResolved Then
        reportGroup = New ReportRowGroup(manager)
      End If
      reportGroup.Rows.Add(rowValues)
    Next
    manager.Lock()
    Return manager
  End Function

  ''' <summary>
  ''' Carries the page count from the first pass into the second, along with the flag that switches
  ''' the second pass to writing.
  ''' </summary>
  Private Class PageInfo
    Public TotalPages As Integer
    Public FinalizeExport As Boolean
  End Class

End Class
End Namespace
