' Exports the rows of one DataTable, or one chosen DataRow of it, as PDF report tables, XLSX or
' older Excel worksheets, XML elements or tab-separated text. Each format first builds a column
' list filtered by display properties, then walks the rows and styles each cell by data type and
' by words in the column name or caption. When both Guid field names are set, rows are grouped by
' parent Guid and exported recursively from the Guid.Empty group: PDF nests child tables in their
' own bands, and Excel indents child rows. The currency format uses the main symbol, or the
' foreign one for columns whose caption or name contains FOREIGN. A table with exactly one row
' switches Excel, and PDF when ExportWithAMCFormat is on, to a vertical caption/value layout.
Imports System.IO
Imports System.Data.SqlTypes
Imports System.Drawing
Imports Infragistics.Documents.Report.Section
Imports Infragistics.Documents.Report.Text
Imports Infragistics.Documents.Report.Table
Imports Infragistics.Documents.Report
Imports System.Collections.Generic
Imports Infragistics.Documents.Report.Band
Imports Unique.Base.Meta
Imports Unique.CAIRS.Common.Display
Imports Unique.CoreBase
Imports ZenleMex
Imports Unique.DataFile.ExportBase.Attributes
Imports System.Data
Imports Unique.DTO.Table
Imports Unique.Meta.Report
Imports Unique.Utilities
Imports Unique.Utilities.SecurityApi
Imports Unique.Utilities.UCConstants
Imports Unique.Utilities.UCEnums
Imports DateTime = System.DateTime
Imports Unique.CUtil
Imports Unique.UCBase.CUtil
Imports Unique.Utilities.STR.Enums
Imports Unique.DataFile.XLSX.Export

Namespace ExportBase
Public Class DatasetExportObject
    Inherits ExportableBaseObject
    Private Property CurrencySymbol As String
    ''' <summary>
    ''' Builds the number format string for the main currency symbol by passing it to
    ''' decimalDigitOpt with False.
    ''' </summary>
    Private Function GetCurrencyFormat() As String
        Return Unique.Utilities.UCConstants.Currency.decimalDigitOpt(CurrencySymbol, False)
    End Function
    Private Property ForeignCurrencySymbol As String
    Private Function GetForeignCurrencyFormat() As String
        Return Unique.Utilities.UCConstants.Currency.decimalDigitOpt(ForeignCurrencySymbol, False)
    End Function
    ''' <summary>
    ''' Uses the first table of the DataSet; if the DataSet has no tables, m_dtExport stays Nothing
    ''' and every export path below returns False or fails. An empty foreign symbol falls back to
    ''' the main symbol, so foreign-currency columns then render exactly like ordinary ones.
    ''' </summary>
    Public Sub New(ByVal dsExport As DataSet, ByVal p_exportCaption As String, ByVal p_currencySymbol As String, Optional ByVal p_ForeignCurrencySymbol As String = "")
        If p_ForeignCurrencySymbol = "" Then
            p_ForeignCurrencySymbol = p_currencySymbol
        End If
        Me.CurrencySymbol = p_currencySymbol
        Me.ForeignCurrencySymbol = p_ForeignCurrencySymbol
        m_exportCaption = p_exportCaption

        m_dsExport = dsExport
        If m_dsExport.Tables.Count > 0 Then
            m_dtExport = m_dsExport.Tables(0)
        End If
    End Sub
    ''' <summary>
    ''' The table may be standalone; DataSetToExport is filled only when the table belongs to a
    ''' DataSet. Both currency symbols are set to the same value here.
    ''' </summary>
    Public Sub New(ByVal dtExport As DataTable, ByVal p_exportCaption As String, p_currencySymbol As String)
        Me.CurrencySymbol = p_currencySymbol
        Me.ForeignCurrencySymbol = p_currencySymbol
        m_exportCaption = p_exportCaption

        m_dtExport = dtExport
        If m_dtExport.DataSet IsNot Nothing Then
            m_dsExport = m_dtExport.DataSet
        End If
    End Sub
    ''' <summary>
    ''' Sets up tree export. Both field names must be non-empty for CreateTreeDictionaryIfNeeded to
    ''' group rows; otherwise the table exports flat.
    ''' </summary>
    Public Sub New(ByVal dsExport As DataSet, ByVal p_exportCaption As String, p_parentGuidFieldName As String, p_guidFieldName As String, p_currencySymbol As String)
        Me.New(dsExport, p_exportCaption, p_currencySymbol, "")
        ParentGuidFieldName = p_parentGuidFieldName
        GuidFieldName = p_guidFieldName
    End Sub
    ''' <summary>
    ''' Exports only this row, while its table still supplies columns and captions. Each PDF, Excel,
    ''' XML and text path checks m_drExport and emits just this row when it is set.
    ''' </summary>
    Public Sub New(ByVal drExport As DataRow, ByVal p_exportCaption As String, ByVal p_currencySymbol As String)
        Me.New(drExport.Table, p_exportCaption, p_currencySymbol)
        m_drExport = drExport
    End Sub
    ''' <summary>
    ''' Name of the column holding each row's parent Guid. Rows are grouped by it, and top-level
    ''' rows must fall under the Guid.Empty key, because traversal starts there.
    ''' </summary>
    Public ParentGuidFieldName As String
    ''' <summary>
    ''' Name of the column holding each row's own Guid. Its value is looked up as the parent key of
    ''' the next level down.
    ''' </summary>
    Public GuidFieldName As String
    Private m_drExport As DataRow
    Private m_LastRowIsBold As Boolean
    ''' <summary>
    ''' Cleared by DoExport whenever the table has more than one row, so the vertical AMC layout
    ''' only ever renders a single record.
    ''' </summary>
    Private m_ExportWithAMCFormat As Boolean = False
    Private m_supportMultibandData As Boolean
    Public Property LastRowIsBold() As Boolean
        Get
            Return m_LastRowIsBold
        End Get
        Set(ByVal value As Boolean)
            m_LastRowIsBold = value
        End Set
    End Property
    Public Property ExportWithAMCFormat() As Boolean
        Get
            Return m_ExportWithAMCFormat
        End Get
        Set(ByVal value As Boolean)
            m_ExportWithAMCFormat = value
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing unless both Guid field names are set; Nothing compares equal to String.Empty
    ''' in VB, so unset names also count as empty. Callers treat Nothing as the signal to export
    ''' flat, in table order.
    ''' </summary>
    Private Function CreateTreeDictionaryIfNeeded() As Dictionary(Of Guid, List(Of DataRow))
        If GuidFieldName <> String.Empty AndAlso ParentGuidFieldName <> String.Empty Then
            Return Unique.Utilities.ADOMod.TransferDataTableToDictionaryByGroup(TableToExport, ParentGuidFieldName)
        End If
        Return Nothing
    End Function
    Public ReadOnly Property TableToExport As DataTable
        Get
            Return m_dtExport
        End Get
    End Property
    Public Overrides ReadOnly Property ExportIsAsyncronous As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property DataSetToExport As DataSet
        Get
            Return m_dsExport
        End Get
    End Property
    ''' <summary>
    ''' Returns False without touching the section when there is no table or it has no rows.
    ''' Otherwise each call adds one new band to the section and renders into it.
    ''' </summary>
    Public Overrides Function DoPDFExport(ByVal exportManager As UniqueExportBase, ByVal mySection As ISection,
                                     ByVal isFirstSection As Boolean) As Boolean
        If m_dtExport Is Nothing Then
            Return False
        End If
        If m_dtExport.Rows.Count = 0 Then
            Return False
        End If
        Dim thisBand As IBand = mySection.AddBand()
        Return DoExport(exportManager, thisBand, isFirstSection)
    End Function
    ''' <summary>
    ''' Shares the empty-table guards with DoPDFExport so it can be called with a band directly.
    ''' Both layouts get the same 11-point bold heading caption and differ only in the flag passed
    ''' to DoPDFExport_AddCaption and in the grid routine.
    ''' </summary>
    Public Function DoExport(exportManager As UniqueExportBase, myBand As IBand, isFirstSection As Boolean) As Boolean
        If m_dtExport Is Nothing Then
            Return False
        End If
        If m_dtExport.Rows.Count = 0 Then
            Return False
        End If
        ' This changes the object's state, not just this call: after a multi-row export,
        ' ExportWithAMCFormat reads False.
        If m_dtExport.Rows.Count > 1 Then
            m_ExportWithAMCFormat = False
        End If
        If m_ExportWithAMCFormat Then
            DoPDFExport_AddCaption(myBand, FontManager.ApplyStandardHeadingFont(11, FontStyle.Bold), True)
            ExportToPDF_AMCStyleGrid_DoRows(m_dtExport, myBand, exportManager)
        Else
            DoPDFExport_AddCaption(myBand, FontManager.ApplyStandardHeadingFont(11, FontStyle.Bold), False)
            ExportToPDF_StandardGrid_DoRows(m_dtExport, myBand, exportManager)
        End If
        Return True
    End Function
    ''' <summary>
    ''' Renders a horizontal grid: one heading row, then one table row per data row, or nested
    ''' tables per tree level.
    ''' </summary>
    Private Sub ExportToPDF_StandardGrid_DoRows(ByVal relatedTable As DataTable, thisBand As IBand, ByVal exportManager As UniqueExportBase, Optional ByVal indentationLevel As Integer = 0)
        Dim stdBorders As New PDFStandardBorders
        Dim lstColumns As List(Of ExportColumnBase) = ExportToPDF_StandardGrid_DoRows_CreateExportColumnList(relatedTable)
        ' With multiband support at top level, the table goes into a fresh child band with zero
        ' indentation. In every other case indentationLevel is forced to 1, so the first margin
        ' becomes 15; for example, a call with level 0 and no multiband support still gets 1 * 15
        ' = 15.
        If indentationLevel = 0 AndAlso SupportMultibandData Then
            thisBand = thisBand.AddBand()
        Else
            indentationLevel = 1
        End If
        Dim dictExportTree As Dictionary(Of Guid, List(Of DataRow)) = CreateTreeDictionaryIfNeeded()
        Dim padingCell As ITableCell = Nothing
        thisBand.Margins = New Infragistics.Documents.Report.Margins(indentationLevel * 15, 0, 5, 0)
        Dim table As ITable = thisBand.AddTable()
        If dictExportTree Is Nothing Then
            padingCell = ExportToPDF_StandardGrid_DoRows_ExportHeading(lstColumns, table, stdBorders)
            ' If() returns the data routine's padding cell when it is not Nothing, and otherwise
            ' keeps the heading's. An empty table returns Nothing from ExportData, so the
            ' heading's padding cell is then the one finalised below.
            padingCell = If(ExportToPDF_StandardGrid_DoRows_ExportData(lstColumns, table, stdBorders, relatedTable, thisBand), padingCell)
        Else
            ' The Guid column is located by ordinal once, so each tree level reads row Guids by
            ' position. It throws if GuidFieldName is not a column of the table.
            Dim posGuid As Integer = relatedTable.Columns(GuidFieldName).Ordinal
            Dim textStyle As Infragistics.Documents.Report.Text.Style = FontManager.ApplyStandardReportFont(7.5F, FontStyle.Regular)
            ExportToPDF_StandardGrid_DoRows_ExportData_Dictionary(dictExportTree, Guid.Empty, posGuid, lstColumns, table, stdBorders, relatedTable,
                                                                  thisBand, textStyle, padingCell)
        End If
        ' Runs once, after all rows and nested levels, on whichever padding cell the last written
        ' row or heading left behind.
        ExportToPDF_StandardGrid_ManageLastPaddingCell(padingCell, stdBorders)
    End Sub
    ''' <summary>
    ''' Renders every data row vertically: for each export column, one table row holding a 20%
    ''' caption cell with a light-blue background and an 80% value cell, all with light-gray
    ''' borders. Because DoExport only reaches this with one row, the result is a single record
    ''' shown as caption/value pairs.
    ''' </summary>
    Private Sub ExportToPDF_AMCStyleGrid_DoRows(ByVal relatedTable As DataTable, thisBand As IBand, ByVal exportManager As UniqueExportBase, Optional ByVal indentationLevel As Integer = 0)
        Dim lstColumns As List(Of ExportColumnBase) = ExportToPDF_StandardGrid_DoRows_CreateExportColumnList(relatedTable)
        Dim pnTopBorder As New Infragistics.Documents.Graphics.Pen(New Infragistics.Documents.Graphics.Color(System.Drawing.Color.LightGray), 1)
        Dim pnRowBorder As New Infragistics.Documents.Graphics.Pen(New Infragistics.Documents.Graphics.Color(System.Drawing.Color.LightGray), 1)
        thisBand.Margins = New Infragistics.Documents.Report.Margins(0, 0, 5, 0)
        Dim grid As ITable = thisBand.AddTable()
        Dim row As ITableRow = Nothing
        Dim cell As ITableCell = Nothing
        Dim cl0Border As Infragistics.Documents.Report.Borders = New Infragistics.Documents.Report.Borders(pnTopBorder, pnRowBorder, pnRowBorder, pnTopBorder)
        Dim cl1Border As Infragistics.Documents.Report.Borders = New Infragistics.Documents.Report.Borders(pnTopBorder, pnTopBorder, pnRowBorder, pnTopBorder)
        Dim cl0Background As Infragistics.Documents.Report.Background = New Infragistics.Documents.Report.Background(New Infragistics.Documents.Graphics.Color(System.Drawing.Color.AliceBlue))
        Dim textStyle As Infragistics.Documents.Report.Text.Style = FontManager.ApplyStandardReportFont(7.5F, FontStyle.Regular)
        Dim width0 As RelativeWidth = New RelativeWidth(20.0F)
        Dim width1 As RelativeWidth = New RelativeWidth(80.0F)
        For Each dr As DataRow In relatedTable.Rows
            For Each exCol As DataExportColumn In lstColumns
                row = grid.AddRow()
                cell = AddCellToPDF(row.AddCell(), width0, cl0Border)
                cell.Background = cl0Background
                ' Removes the " *" marker from captions before printing them in the label cell.
                AddTextToPDF(cell.AddText(), Replace(exCol.Caption, " *", String.Empty), textStyle)

                cell = AddCellToPDF(row.AddCell(), width1, cl1Border)
                Dim sData As String = ExportPDF_TranslateCellValue(exCol, dr)
                If CObj(sData) Is DBNull.Value Then
                    'do nothing
                Else
                    ' Boolean columns print Yes or No instead of True or False. An empty string is
                    ' left as it is, because CBool would throw on it.
                    If exCol.DataType Is GetType(Boolean) AndAlso Not String.IsNullOrEmpty(sData) Then
                        AddTextToPDF(cell.AddText(), If(CBool(sData), "Yes", "No"), textStyle)
                    Else
                        AddTextToPDF(cell.AddText(), sData, textStyle)
                    End If
                End If
            Next
        Next
    End Sub
    Public Property SupportMultibandData As Boolean
        Get
            Return m_supportMultibandData
        End Get
        Set(ByVal value As Boolean)
            m_supportMultibandData = value
        End Set
    End Property
    ''' <summary>
    ''' Writes the body rows of a flat grid and returns the padding cell left by the last row
    ''' written, or Nothing when there are no rows.
    ''' </summary>
    Public Function ExportToPDF_StandardGrid_DoRows_ExportData(ByVal lstColumns As List(Of ExportColumnBase), table As ITable,
                                                   stdBorders As PDFStandardBorders, ByVal dtExport As DataTable, thisBand As IBand) As ITableCell
        Dim bodyStyle As Infragistics.Documents.Report.Text.Style = FontManager.ApplyStandardReportFont(7.5F, FontStyle.Regular)
        Dim oPaddingCell As ITableCell = Nothing

        If dtExport.Rows.Count = 0 Then
            Return Nothing
        End If
        Dim lastRow As DataRow
        ' In single-row mode that row is also its own last row, so LastRowIsBold makes it bold.
        If m_drExport IsNot Nothing Then
            lastRow = m_drExport
            ExportToPDF_StandardGrid_DoRows_ExportData_SingleRow(m_drExport, lastRow, table, bodyStyle, stdBorders, lstColumns, oPaddingCell)
        Else
            ' The last row is fixed by position before the loop; SingleRow compares row references
            ' against it to decide on bold, which suits totals rows placed at the end of the
            ' table.
            lastRow = dtExport.Rows(dtExport.Rows.Count - 1)
            For Each thisRow As DataRow In dtExport.Rows
                ExportToPDF_StandardGrid_DoRows_ExportData_SingleRow(thisRow, lastRow, table, bodyStyle, stdBorders, lstColumns, oPaddingCell)
            Next
        End If

        Return oPaddingCell
    End Function
    ''' <summary>
    ''' Adds one table row and writes each export column into it. paddingCell is ByRef, so the
    ''' caller always sees what the last column of this row left in it.
    ''' </summary>
    Private Sub ExportToPDF_StandardGrid_DoRows_ExportData_SingleRow(drExport As DataRow, drLast As DataRow, table As ITable, textStyle As Infragistics.Documents.Report.Text.Style,
                                                         stdBorders As PDFStandardBorders, lstColumns As List(Of ExportColumnBase), ByRef paddingCell As ITableCell)
        ' textStyle is a ByVal local, so switching it to bold affects only this row. Tree export
        ' passes Nothing as drLast, so a real row never matches and bold is never applied there.
        If m_LastRowIsBold AndAlso (drExport Is drLast) Then
            textStyle = FontManager.ApplyStandardReportFont(7.5F, FontStyle.Bold)
        End If

        Dim row As ITableRow = table.AddRow()
        Dim cellBorder As Borders = stdBorders.BorderCell
        ' Reset on every row so a padding cell from an earlier row cannot be finalised by mistake.
        paddingCell = Nothing
        Dim lastCellBorder As Borders = stdBorders.BorderFullPaddingCell

        For Each exCol As DataExportColumn In lstColumns
            Dim strData As String = ExportPDF_TranslateCellValue(exCol, drExport)

            Dim align As Nullable(Of Alignment)
            ' Decimal columns are right-aligned, except the Quantity and Call_Count fields, which
            ' keep the default alignment and their translated text.
            If exCol.DataType Is GetType(Decimal) Then
                If exCol.ExportDataColumn.ToString <> Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Quantity.ToString AndAlso
                exCol.ExportDataColumn.ToString <> Unique.CAIRS.Common.Schema.BilledAssignmentCallsByExtension.Fields.Call_Count.ToString Then
                    align = Alignment.Far
                    ' Values that already contain the currency symbol, or a colon as in times, are
                    ' printed unchanged. Any other non-empty decimal text is re-parsed by
                    ' CreateCurrencyExportValue and formatted with the currency pattern.
                    If strData IsNot String.Empty AndAlso InStr(strData, CurrencySymbol) = 0 AndAlso InStr(strData, ":") = 0 Then 'not minutes or time
                        Dim CurrencyOutcome As CurrencyExportResult = CreateCurrencyExportValue(strData)
                        ' The caption is upper-cased first, so "Foreign Cost" and "FOREIGN COST"
                        ' both get the foreign symbol's format.
                        If InStr(UCase(exCol.Caption), "FOREIGN") > 0 Then
                            strData = Format(CurrencyOutcome.Value, UCConstants.Currency.decimalDigitOpt(ForeignCurrencySymbol, False))
                        Else
                            strData = Format(CurrencyOutcome.Value, UCConstants.Currency.decimalDigitOpt(CurrencySymbol, False))
                        End If
                    End If
                End If
            End If
            exCol.AddTextToCell(strData, row, table, cellBorder, stdBorders, lastCellBorder, paddingCell, textStyle, align)
        Next
    End Sub
    ''' <summary>
    ''' Overridable hook for turning one cell into display text, used by both PDF layouts. DateTime
    ''' columns go through date conversion and formatting; all other types become strings and then
    ''' pass through the column's own TranslateValue.
    ''' </summary>
    Protected Overridable Function ExportPDF_TranslateCellValue(exCol As DataExportColumn, drExport As DataRow) As String
        If exCol.DataType Is GetType(DateTime) Then
            Dim beginDate As Nullable(Of DateTime) = ConvHelper.DateConvert(drExport(exCol.ExportDataColumn.Ordinal))
            Return TranslateExportDate(beginDate, exCol)
        Else
            Dim str As String = Unique.Utilities.StringManip.ObjectToString(drExport(exCol.ExportDataColumn.Ordinal))
            Return exCol.TranslateValue(str)
        End If
    End Function
    ''' <summary>
    ''' Formatting precedence: a missing date gives an empty string, then an explicit column Format
    ''' wins, then a column with no display format gets the short date pattern "d". A column with a
    ''' display format instead has its ToString text passed through TranslateValue.
    ''' </summary>
    Private Function TranslateExportDate(thisDate As Nullable(Of DateTime), exCol As DataExportColumn) As String
        If Not thisDate.HasValue Then
            Return String.Empty
        End If
        If exCol.Format <> String.Empty Then
            Return Format(thisDate.Value, exCol.Format)
        End If
        Dim colFormat = Unique.CAIRS.Common.Display.Properties.ColumnDataFormat(exCol.ExportDataColumn)
        If Not colFormat.HasValue Then
            Return Format(thisDate.Value, "d")
        Else
            Return exCol.TranslateValue(thisDate.Value.ToString())
        End If
    End Function
    ''' <summary>
    ''' Recursive tree walk. It returns False when parentGuid has no child rows and True once it has
    ''' written a level, so the caller knows whether nested output followed the last row.
    ''' </summary>
    Private Function ExportToPDF_StandardGrid_DoRows_ExportData_Dictionary(ByVal dictExportTree As Dictionary(Of Guid, List(Of DataRow)),
                                                                  ByVal parentGuid As Guid, ByVal posGuid As Integer, ByVal lstColumns As List(Of ExportColumnBase), table As ITable,
                                                   stdBorders As PDFStandardBorders, ByVal dtExport As DataTable, thisBand As IBand, textStyle As Infragistics.Documents.Report.Text.Style, ByRef paddingCell As ITableCell) As Boolean
        Dim lstDataRowsAtThisLevel As List(Of DataRow) = Nothing
        If Not dictExportTree.TryGetValue(parentGuid, lstDataRowsAtThisLevel) Then
            Return False
        End If
        ' Every level below the root gets its own band with a first margin of 15 and a new table,
        ' so children print as an indented sub-table under their parent row.
        If parentGuid <> Guid.Empty Then
            thisBand = thisBand.AddBand()
            thisBand.Margins = New Infragistics.Documents.Report.Margins(15, 0, 5, 0)
            table = thisBand.AddTable()
        End If

        paddingCell = ExportToPDF_StandardGrid_DoRows_ExportHeading(lstColumns, table, stdBorders)
        ' Holds the previous row's recursion result. When that row had children, a nested table
        ' was opened after it, so the next sibling starts a new band, table and heading row
        ' instead of continuing a table that is now above the nested one.
        Dim firstTimeThru As Boolean = False
        For Each thisRow As DataRow In lstDataRowsAtThisLevel
            If firstTimeThru Then
                thisBand = thisBand.AddBand()
                thisBand.Margins = New Infragistics.Documents.Report.Margins(0, 0, 5, 0)
                table = thisBand.AddTable()
                paddingCell = ExportToPDF_StandardGrid_DoRows_ExportHeading(lstColumns, table, stdBorders)
            End If
            ExportToPDF_StandardGrid_DoRows_ExportData_SingleRow(thisRow, Nothing, table, textStyle, stdBorders, lstColumns, paddingCell)
            ' Reads the row's own Guid by ordinal and uses it as the parent key for the next
            ' level. The cast fails on DBNull or non-Guid values.
            Dim thisRowGuid As Guid = thisRow(posGuid)
            firstTimeThru = ExportToPDF_StandardGrid_DoRows_ExportData_Dictionary(dictExportTree, thisRowGuid, posGuid, lstColumns, table, stdBorders, dtExport,
                                                                  thisBand, textStyle, paddingCell)
        Next
        Return True
    End Function
    ''' <summary>
    ''' Builds the PDF column list in table order. It skips columns that are hidden, columns whose
    ''' configured width is exactly 0 (no configured width keeps the column) and Guid columns
    ''' without a translation table, since raw Guids carry nothing readable.
    ''' </summary>
    Private Function ExportToPDF_StandardGrid_DoRows_CreateExportColumnList(ByVal dtExport As DataTable) As List(Of ExportColumnBase)
        Dim lstColumns As New List(Of ExportColumnBase)
        Dim exportListProperties As New ExportListProperties
        For Each thisColumn As DataColumn In dtExport.Columns
            If Not Properties.ColumnVisible(thisColumn, True) Then
                Continue For
            End If
            Dim thisWidth As Nullable(Of Integer) = Properties.ColumnWidth(thisColumn)
            If thisWidth.HasValue AndAlso thisWidth.Value = 0 Then
                Continue For
            End If
            If thisColumn.DataType Is GetType(Guid) AndAlso Not DataExportColumn.DoesColumnHaveTranslationTable(thisColumn) Then
                Continue For
            End If
            Dim exCol As New DataExportColumn(thisColumn, CurrencySymbol)
            DoPDFExport_AddExportColumn(lstColumns, exCol, exportListProperties)
        Next
        Return lstColumns
    End Function
    ''' <summary>
    ''' A table with exactly one row becomes a vertical caption/value sheet; any other row count,
    ''' zero included, goes through the tabular routine with a starting indent of 0.
    ''' </summary>
    Public Overrides Sub DoExcelExport_ExportDataXLSX(doc As Unique.DataFile.XLSX.Export.Document, ByRef sheetNumber As Integer, ByRef exportRowIndex As Integer)
        If TableToExport.Rows.Count = 1 Then
            ExportToExcel_DataRowXLSX(TableToExport.Rows(0), doc, sheetNumber)
            'Yes it will be only one but on amc's per units we can have multiple sheets on one Data.
        Else
            ExportToExcel_DataTableXLSX(ExportManager, doc, exportRowIndex, 0, sheetNumber)
        End If
    End Sub
    ''' <summary>
    ''' Writes one worksheet row per visible column: the caption as a heading cell, then the value
    ''' styled by type and column name.
    ''' </summary>
    Public Sub ExportToExcel_DataRowXLSX(ByVal dr As DataRow, doc As Unique.DataFile.XLSX.Export.Document, ByRef sheetNumber As Integer)
        Dim nonVisibleColumnCount As Integer = 0
        'Determine and create columns
        For Each dc As DataColumn In dr.Table.Columns
            If Not Unique.CAIRS.Common.Display.Properties.ColumnVisible(dc, True) Then
                nonVisibleColumnCount += +1
                Continue For
            End If
            Dim id As Integer = dc.Ordinal - nonVisibleColumnCount
            doc.WorkSheets(sheetNumber).AddRow(Nothing)
            doc.WorkSheets(sheetNumber).AddCell(dc.Caption, CellStyles.Heading)

            ' Decimal styles are chosen by the first match in order FOREIGN, GRAND, COUNT, MINUTE
            ' in the upper-cased column name. A name containing both FOREIGN and COUNT therefore
            ' gets the foreign currency style. Non-decimal values use the IntegerCount style.
            If TypeOf dr(dc) Is Decimal Then
                If InStr(UCase(dc.ColumnName), "FOREIGN") > 0 Then
                    doc.WorkSheets(sheetNumber).AddCellValue(dr(dc).ToString(), CellStyles.CurrencySymbolNonHardCoded)
                ElseIf InStr(UCase(dc.ColumnName), "GRAND") > 0 Then
                    doc.WorkSheets(sheetNumber).AddCellValue(dr(dc).ToString(), CellStyles.CurrencySymbolSwitch)
                ElseIf InStr(UCase(dc.ColumnName), "COUNT") > 0 Then
                    doc.WorkSheets(sheetNumber).AddCellValue(dr(dc).ToString(), CellStyles.IntegerCount)
                ElseIf InStr(UCase(dc.ColumnName), "MINUTE") > 0 Then
                    ' Treats the whole part of the value as minutes and the fraction times 60 as
                    ' seconds. For 125.25: hours = 125, minutes = CInt(0.25 * 60) = 15, extraHours
                    ' = Int(125 / 60) = 2, hours = 125 - 120 = 5, giving TimeSpan(2, 5, 15), which
                    ' is 2 h 5 min 15 s.
                    Dim expResult As String = dr(dc).ToString()
                    Dim numericValue As Double = CDbl(expResult)
                    Dim hours As Integer = CInt(expResult)
                    Dim minutes As Integer = CInt((numericValue - hours) * 60)
                    Dim extraHours As Double = Int(hours / 60)
                    If extraHours > 0 Then hours = hours - (CInt(extraHours) * 60)
                    Dim wholeValue As New TimeSpan(CInt(extraHours), hours, minutes)
                    Dim value As String = Unique.Utilities.DateTimeManip.TimeSpanToString(wholeValue, True, False, True)
                    expResult = value
                    doc.WorkSheets(sheetNumber).AddCell(expResult, CellStyles.Time)
                Else
                    doc.WorkSheets(sheetNumber).AddCellValue(dr(dc).ToString(), CellStyles.CurrencySymbol)
                End If
            Else
                doc.WorkSheets(sheetNumber).AddCell(dr(dc).ToString(), CellStyles.IntegerCount)
            End If
            doc.WorkSheets(sheetNumber).FinishRow()
        Next
    End Sub

    ''' <summary>
    ''' Writes one heading row and then one row per data row. Columns are filtered only by name
    ''' here, dropping any whose name contains "GUID" or the grid sort key field name, not by
    ''' display visibility. The export manager, row index and indent arguments are not read in this
    ''' routine.
    ''' </summary>
    Public Sub ExportToExcel_DataTableXLSX(p_objExportManager As UniqueExportBase, doc As Unique.DataFile.XLSX.Export.Document, ByRef exportRowIndex As Integer, indentLevel As Integer, ByRef sheetNumber As Integer)
        With m_dtExport.Columns
            doc.WorkSheets(sheetNumber).AddRow(Nothing)

            For Each c As DataColumn In m_dtExport.Columns
                If InStr(c.ColumnName, "GUID") Then Continue For
                If InStr(c.ColumnName, Unique.DTO.Table.BaseReportSummary.Fields.GridSortKey.ToString) Then Continue For
                doc.WorkSheets(sheetNumber).AddCell(c.Caption, CellStyles.Heading)
            Next c

            doc.WorkSheets(sheetNumber).FinishRow()

            For Each row As DataRow In m_dtExport.Rows
                ' In single-row mode every other row is skipped, while the heading row is still
                ' written first.
                If m_drExport IsNot Nothing AndAlso row IsNot m_drExport Then Continue For
                doc.WorkSheets(sheetNumber).AddRow(Nothing)
                For Each c As DataColumn In m_dtExport.Columns
                    If InStr(c.ColumnName, "GUID") Then Continue For
                    If InStr(c.ColumnName, Unique.DTO.Table.BaseReportSummary.Fields.GridSortKey.ToString) Then Continue For
                    ExportToExcel_DataTable_ExportCellXLSX(doc.WorkSheets(sheetNumber), c, row)
                Next
                doc.WorkSheets(sheetNumber).FinishRow()
            Next
        End With
    End Sub
    ''' <summary>
    ''' Overridable hook that wraps the row and column in an ExportDataRowColumn with the bold and
    ''' subtotal flags, then leaves styling to ExportCell.DoExport.
    ''' </summary>
    Public Overridable Sub ExportToExcel_DataTable_ExportCellXLSX(cell As WorkSheet, dc As DataColumn, dr As DataRow, Optional doBold As Boolean = False, Optional doSubTotal As Boolean = False)
        Dim o As New ExportDataRowColumn(dr, dc)
        o.DoBold = doBold
        o.DoSubTotal = doSubTotal
        ExportCell.DoExport(cell, o, Nothing)
    End Sub

    Public Overrides ReadOnly Property ExcelExportSupported As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Same split as the XLSX path: exactly one row gives the vertical layout, anything else the
    ''' table layout starting at row index 0 and indent 0.
    ''' </summary>
    Public Overrides Sub DoExcelExport_ExportData(sheet As WorkSheet)
        If TableToExport.Rows.Count = 1 Then
            ExportToExcel_DataRow(TableToExport.Rows(0), sheet)
            'Yes it will be only one but on amc's per units we can have multiple sheets on one Data.
        Else
            ExportToExcel_DataTable(ExportManager, sheet, 0, 0)
        End If
    End Sub
    ''' <summary>
    ''' Builds the column list shared by the Excel table export and the tab-text export. ExportIndex
    ''' is the ordinal minus the number of columns skipped before it, so output positions stay
    ''' contiguous. Example: column 0 hidden and column 1 an untranslated Guid means column 2 gets
    ''' ExportIndex 0.
    ''' </summary>
    Private Function ExportToExcel_DataTable_GetHeadingColumns(dataColumns As DataColumnCollection) As List(Of ExportColumnBase)
        Dim nonVisibleColumnCount As Integer = 0
        Dim lstColumns As New List(Of ExportColumnBase)
        For Each dc As DataColumn In dataColumns
            If Not Unique.CAIRS.Common.Display.Properties.ColumnVisible(dc, True) Then
                nonVisibleColumnCount += +1
                Continue For
            End If
            If dc.DataType Is GetType(Guid) Then
                If Not DataExportColumn.DoesColumnHaveTranslationTable(dc) Then
                    nonVisibleColumnCount += +1
                    Continue For
                End If
            End If
            Dim id As Integer = dc.Ordinal - nonVisibleColumnCount
            Dim col As New DataExportColumn(dc, CurrencySymbol)
            col.ExportIndex = id
            lstColumns.Add(col)
        Next
        Return lstColumns
    End Function

    ''' <summary>
    ''' Stores the export manager before doing any work, since the header and row-limit helpers it
    ''' then calls are base-class members. The order is: set column widths, header text, heading
    ''' row, then data rows, each advancing exportRowIndex by reference.
    ''' </summary>
    Public Sub ExportToExcel_DataTable(ByVal p_objExportManager As UniqueExportBase, sheet As WorkSheet,
                                       ByRef exportRowIndex As Integer, indentLevel As Integer)
        Me.ExportManager = p_objExportManager
        Dim dt As DataTable = TableToExport
        With dt.Columns
            Dim lstColumns As List(Of ExportColumnBase) = ExportToExcel_DataTable_GetHeadingColumns(dt.Columns)
            Dim colWidths As List(Of ColumnAttributes) = CreateColumnWidthsFromList(lstColumns)
            sheet.AdjustColumnWidth(colWidths)

            ExportToExcel__AddHeaderText(sheet, exportRowIndex)
            Dim emptyRow As Integer = 0

            ExportToExcel__ExportHeading(sheet, lstColumns, exportRowIndex, indentLevel)
            Dim dictExportTree As Dictionary(Of Guid, List(Of DataRow)) = CreateTreeDictionaryIfNeeded()
            If dictExportTree Is Nothing Then
                ExportToExcel_DataTable_Table(indentLevel, sheet, lstColumns, exportRowIndex)
            Else
                Dim posGuid As Integer = dt.Columns(GuidFieldName).Ordinal
                ExportToExcel_DataTable_Dictionary(dictExportTree, Guid.Empty, exportRowIndex, sheet, lstColumns, posGuid, indentLevel)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Depth-first walk that writes each row and then its children one indent level deeper.
    ''' Removing the parent key before the loop means each group is written at most once, so a Guid
    ''' that leads back to an ancestor finds no entry and stops the recursion.
    ''' </summary>
    Private Sub ExportToExcel_DataTable_Dictionary(ByVal dictExportTree As Dictionary(Of Guid, List(Of DataRow)),
                                                                  ByVal parentGuid As Guid, ByRef rowIndex As Integer, sheet As WorkSheet,
                                                   lstColumns As List(Of ExportColumnBase), ByVal posGuid As Integer, ByVal indentLevel As Integer)

        Dim lstDataRowsAtThisLevel As List(Of DataRow) = Nothing
        If Not dictExportTree.TryGetValue(parentGuid, lstDataRowsAtThisLevel) Then
            Return
        End If
        dictExportTree.Remove(parentGuid)

        For Each thisRow As DataRow In lstDataRowsAtThisLevel
            ExportToExcel_DataTable_Row(thisRow, rowIndex, indentLevel, sheet, lstColumns)
            Dim thisRowGuid As Guid = thisRow(posGuid)
            ExportToExcel_DataTable_Dictionary(dictExportTree, thisRowGuid, rowIndex, sheet, lstColumns, posGuid, indentLevel + 1)
        Next
    End Sub
    ''' <summary>
    ''' Writes only m_drExport when it is set. Otherwise it writes rows in table order and stops
    ''' once the base class reports that the row limit was reached.
    ''' </summary>
    Public Sub ExportToExcel_DataTable_Table(indentLevel As Integer, sheet As WorkSheet, lstColumns As List(Of ExportColumnBase),
                                             ByRef exportRowIndex As Integer)
        If m_drExport IsNot Nothing Then
            ExportToExcel_DataTable_Row(m_drExport, exportRowIndex, indentLevel, sheet, lstColumns)
            Return
        End If
        For Each row As DataRow In TableToExport.Rows
            ExportToExcel_DataTable_Row(row, exportRowIndex, indentLevel, sheet, lstColumns)
            If ExportToExcel__CheckIfAtMaxRows(exportRowIndex) Then Exit For
        Next
    End Sub
    Private Sub ExportToExcel_DataTable_Row(ByVal dr As DataRow, ByRef rowIndex As Integer, ByVal indentLevel As Integer, ByVal sheet As WorkSheet,
                                            ByVal lstColumns As List(Of ExportColumnBase))
        ' The indent level passed to AddRow is capped at 7; deeper tree levels all share indent 7.
        sheet.AddRow(Math.Min(indentLevel, 7).ToString())
        For Each exCol As DataExportColumn In lstColumns
            ExportToExcel_DataTable_ExportCell(sheet, exCol, dr)
        Next
        sheet.FinishRow()
        rowIndex += 1
    End Sub
    ''' <summary>
    ''' Overridable per-cell writer for the Excel table layout. Empty translated values become a
    ''' plain bordered cell. Columns whose name contains Minutes, Count or Total Calls
    ''' (case-insensitive) are written as formatted text, so a column such as Call_Count never gets
    ''' currency formatting.
    ''' </summary>
    Public Overridable Sub ExportToExcel_DataTable_ExportCell(sheet As WorkSheet, exCol As DataExportColumn, dr As DataRow)
        Dim strData As String = exCol.TranslateValue(dr(exCol.DataIndex).ToString())
        If strData = String.Empty Then
            sheet.AddCell(strData, CellStyles.NormalTopBorder)
            Return
        End If
        If Not (InStr(exCol.ExportDataColumn.ColumnName, "Minutes", CompareMethod.Text) <= 0 AndAlso
           InStr(exCol.ExportDataColumn.ColumnName, "Count", CompareMethod.Text) <= 0) OrElse
           InStr(exCol.ExportDataColumn.ColumnName, "Total Calls", CompareMethod.Text) > 0 Then
            If exCol.Format <> String.Empty Then
                strData = Format(dr(exCol.DataIndex), exCol.Format)
            Else
                If dr.Table IsNot Nothing AndAlso dr.Table.Columns(exCol.DataIndex).DataType Is GetType(DateTime) Then
                    Dim dt As Nullable(Of DateTime) = ConvHelper.DateConvert(strData)
                    strData = TranslateExportDate(dt, exCol)
                End If
            End If
            sheet.AddCell(strData, CellStyles.NormalTopBorder)
        Else
            ' Decimals that read as TRUE or FALSE stay as text. Others go through
            ' CreateCurrencyExportValue on the raw value, and when FormatAsCurrency is set the
            ' column name picks the style: the quantity fields and names containing Hours get the
            ' plain total format, FOREIGN names the foreign currency style, and the rest the main
            ' currency style.
            If exCol.DataType Is GetType(Decimal) Then
                If strData.ToUpper() = "TRUE" OrElse strData.ToUpper() = "FALSE" OrElse
                   String.IsNullOrEmpty(strData) Then
                    sheet.AddCell(strData, CellStyles.NormalTopBorder)
                Else
                    Dim CurrencyOutcome As CurrencyExportResult = CreateCurrencyExportValue(dr(exCol.DataIndex))
                    If CurrencyOutcome.FormatAsCurrency Then
                        If exCol.ExportDataColumn.ColumnName = Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Quantity.ToString OrElse
                        exCol.ExportDataColumn.ColumnName = Unique.CAIRS.Common.Schema.View.EquipmentServiceSummaryList.Fields.Total_Quantity_Available.ToString OrElse
                        exCol.ExportDataColumn.ColumnName = Unique.CAIRS.Common.Schema.View.EquipmentServiceSummaryList.Fields.Total_Used.ToString Then
                            sheet.AddCell(CurrencyOutcome.Value, CellStyles.TotalFormatCurrency)
                        Else
                            If InStr(exCol.ExportDataColumn.ColumnName, "Hours") > 0 Then
                                sheet.AddCell(CurrencyOutcome.Value, CellStyles.TotalFormatCurrency)
                            Else
                                If InStr(UCase(exCol.ExportDataColumn.ColumnName), "FOREIGN") > 0 Then
                                    sheet.AddCellValue(CurrencyOutcome.Value, CellStyles.CurrencySymbolNonHardCodedForeign)
                                Else
                                    sheet.AddCellValue(CurrencyOutcome.Value, CellStyles.CurrencySymbolTopBorder)
                                End If
                            End If
                        End If
                    Else
                        sheet.AddCell(CurrencyOutcome.Value, CellStyles.TotalFormatCurrency)
                    End If
                End If
            Else
                If exCol.Format <> String.Empty Then
                    strData = Format(dr(exCol.DataIndex), exCol.Format)
                Else
                    If dr.Table IsNot Nothing AndAlso dr.Table.Columns(exCol.DataIndex).DataType Is GetType(DateTime) Then
                        Dim dt As Nullable(Of DateTime) = ConvHelper.DateConvert(strData)
                        strData = TranslateExportDate(dt, exCol)
                    End If
                End If
                ' Only this non-decimal text branch runs ReplaceInvalidExcelExportChars on the
                ' value; the Minutes/Count branch above writes its text without it.
                strData = ReplaceInvalidExcelExportChars(strData)
                sheet.AddCell(strData, CellStyles.NormalTopBorder)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Vertical layout for a single record: one worksheet row per visible column, with the
    ''' bold-underlined caption followed by the value. Minutes, count and total-calls columns stay
    ''' as text, and other decimals are written as numeric values with the CurrencySymbolSwitch
    ''' style.
    ''' </summary>
    Public Sub ExportToExcel_DataRow(ByVal dr As DataRow, ByVal sheet As WorkSheet)
        'Determine and create columns
        With dr.Table.Columns
            sheet.ColumnWidthsForExportFromAmcGrid()
            sheet.AdjustColumnWidth()

            For Each dc As DataColumn In dr.Table.Columns
                If Not Unique.CAIRS.Common.Display.Properties.ColumnVisible(dc, True) Then
                    Continue For
                End If
                sheet.AddRow(Nothing)

                Dim strData As String = ReplaceInvalidExcelExportChars(dc.Caption)
                sheet.AddCell(strData, CellStyles.BoldAndUnderline)

                strData = ReplaceInvalidExcelExportChars(dr(dc).ToString())
                If Not (InStr(UCase(dc.ColumnName), "MINUTES") <= 0 AndAlso
                   InStr(UCase(dc.ColumnName), "COUNT") <= 0) OrElse
                   InStr(UCase(dc.ColumnName), "TOTAL CALLS") > 0 Then
                    sheet.AddCell(strData, CellStyles.NormalTopBorder)
                Else
                    If dr(dc).GetType Is GetType(Decimal) Then
                        If dr.IsNull(dc) OrElse dr(dc) Is Nothing Then
                            sheet.AddCell(strData)
                        Else
                            sheet.AddCellValue(CDec(dr(dc)), CellStyles.CurrencySymbolSwitch)
                        End If
                    Else
                        sheet.AddCell(strData)
                    End If
                End If
                sheet.FinishRow()
            Next
        End With
    End Sub
    Public Overrides Function DoXMLExport(ByVal exportManager As UniqueExportBase) As Boolean
        Return DoXMLExport(exportManager, False)
    End Function
    ''' <summary>
    ''' Writes one element per row, named after the table, holding one child element per column.
    ''' With addAllColumns False only visible columns are included; column names are used as XML
    ''' element names unchanged.
    ''' </summary>
    Public Overloads Function DoXMLExport(ByVal exportManager As UniqueExportBase, addAllColumns As Boolean) As Boolean
        If Not Unique.Utilities.ADOMod.IsDataTableWithRows(m_dtExport) Then
            Return False
        End If
        Dim writer As Xml.XmlTextWriter = exportManager.XMLWriter
        If m_drExport IsNot Nothing Then
            DoXMLExport_ExportRow(m_drExport, writer, addAllColumns)
        Else
            For Each thisRow As DataRow In m_dtExport.Rows
                DoXMLExport_ExportRow(thisRow, writer, addAllColumns)
            Next
        End If
        Return True
    End Function
    Private Sub DoXMLExport_ExportRow(ByVal dr As DataRow, ByVal writer As Xml.XmlTextWriter, addAllColumns As Boolean)
        writer.WriteStartElement(m_dtExport.TableName)
        For Each col As DataColumn In m_dtExport.Columns
            If addAllColumns OrElse Unique.CAIRS.Common.Display.Properties.ColumnVisible(col, True) Then
                writer.WriteElementString(col.ColumnName, dr(col).ToString)
            End If
        Next
        writer.WriteEndElement()
    End Sub
    ''' <summary>
    ''' Reuses the Excel heading column list, so tab-separated output has the same columns and order
    ''' as the Excel table export. Writes the heading line, then either the single selected row or
    ''' every row.
    ''' </summary>
    Public Overrides Function DoTabTextExport(ByVal exportManager As UniqueExportBase) As Boolean
        If Not Unique.Utilities.ADOMod.IsDataTableWithRows(m_dtExport) Then
            Return False
        End If
        Dim thisExportCols As List(Of ExportColumnBase) = ExportToExcel_DataTable_GetHeadingColumns(m_dtExport.Columns)

        Dim txtWriter As StreamWriter = exportManager.TextFileWriter
        DoTabTextExport_ExportHeading(thisExportCols, txtWriter)
        If m_drExport IsNot Nothing Then
            DoTabTextExport_ExportRow(m_drExport, txtWriter, thisExportCols)
        Else
            DoTabTextExport_ExportTableData(txtWriter, thisExportCols)
        End If
        Return True
    End Function

    Public Sub DoTabTextExport_ExportTableData(ByVal writer As StreamWriter, ByVal lstColumns As List(Of ExportColumnBase))
        For Each thisRow As DataRow In m_dtExport.Rows
            DoTabTextExport_ExportRow(thisRow, writer, lstColumns)
        Next
    End Sub
    ''' <summary>
    ''' Joins the translated values with tab characters and ends the line with CR LF. The first
    ''' column gets no leading tab because firstTimeThru starts False. Flushing after each row
    ''' pushes every finished line to the stream at once.
    ''' </summary>
    Private Sub DoTabTextExport_ExportRow(ByVal dr As DataRow, ByVal writer As StreamWriter, ByVal lstColumns As List(Of ExportColumnBase))
        Dim firstTimeThru As Boolean = False
        For Each exCol As DataExportColumn In lstColumns
            Dim strData As String = exCol.TranslateValue(dr(exCol.DataIndex).ToString())
            If strData.Contains(Chr(9)) Then
                ' Since chr(9) is a tab, we don't want any values to have tabs, they will screw up the output.  Replace them with spaces
                strData = Replace(strData, Chr(9), "    ")
            End If
            If firstTimeThru Then
                writer.Write(Chr(9)) 'tab between fields
            Else
                firstTimeThru = True
            End If
            writer.Write(strData)
        Next
        writer.Write(Chr(13) & Chr(10)) 'finished row
        writer.Flush()
    End Sub
End Class

End Namespace
