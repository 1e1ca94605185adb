Imports Infragistics.Documents.Report
Imports Infragistics.Documents.Report.Table
Imports Infragistics.Documents.Report.Text
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities


Namespace ExportBase

''' <summary>
''' This object provides the basic funcationallity for exporting data in CAIRS
''' </summary>
''' <remarks></remarks>
Public MustInherit Class ExportableBaseObject
    Inherits Base

    ''' <summary>
    ''' Appended to the sheet name with "-" in DoExcelExport only. The XLSX path ignores it.
    ''' </summary>
    Public OverrideSheetName As String

#Region "Threaded Export Implementation"

    ''' <summary>
    ''' If True then this item should be added to the global Export thread queue so it gets processed in the background
    ''' </summary>
    ''' <remarks></remarks>
    Public MustOverride ReadOnly Property ExportIsAsyncronous() As Boolean

#End Region

#Region "XMLExport"

    Public MustOverride Function DoXMLExport(exportManager As UniqueExportBase) As Boolean

#End Region

#Region "PDFExport"
    ''' <summary>
    ''' Performs any PDF export operations specific to this object.  This does not 
    ''' create a new section or perform any other common operations.  That must be 
    ''' done within the Data Object Factory object.  In this way we can have multiple
    ''' data listings in one PDF.
    ''' </summary>
    ''' <param name="exportManager">Contains overall export information that pertains
    ''' to the entire output file.  Mostly used for a reference to the report being
    ''' run and multi-report exports.</param>
    ''' <remarks></remarks>
    Public MustOverride Function DoPDFExport(exportManager As UniqueExportBase,
                                             mySection As Infragistics.Documents.Report.Section.ISection,
                                             isFirstSection As Boolean) As Boolean

    ''' <summary>
    ''' Without an export manager, widths are measured against 100.
    ''' </summary>
    Public ReadOnly Property PDFExportDataWidth As Integer
        Get
            If m_objExportManager Is Nothing Then
                Return 100
            Else
                Return m_objExportManager.PDFExportDataWidth
            End If
        End Get
    End Property

#End Region

#Region "TextExport"
    Public MustOverride Function DoTabTextExport(exportManager As UniqueExportBase) As Boolean

#End Region

#Region "ExcelExport"
    Public Property ExportManager() As UniqueExportBase
        Get
            Return m_objExportManager
        End Get
        Set(ByVal value As UniqueExportBase)
            m_objExportManager = value
        End Set
    End Property

#Region "Adding Extra Heading Rows"
    Protected m_lstHeadingRow As List(Of HeadingRow)

    Public Property LstHeadingRow() As List(Of HeadingRow)
        Get
            Return m_lstHeadingRow
        End Get
        Set(ByVal value As List(Of HeadingRow))
            m_lstHeadingRow = value
        End Set
    End Property

    ''' <summary>
    ''' True as soon as the list exists, even when it is empty. The export loops then simply write
    ''' nothing.
    ''' </summary>
    Public ReadOnly Property HasHeadings() As Boolean
        Get
            Return m_lstHeadingRow IsNot Nothing
        End Get
    End Property

    Public Sub AddHeadingRow(ByVal rawText As String, Optional ByVal HTMLText As String = Nothing)
        Dim objHeadingRow As New HeadingRow()
        objHeadingRow.RawText = rawText
        objHeadingRow.HTMLText = HTMLText
        AddHeadingRow(objHeadingRow)
    End Sub

    ''' <summary>
    ''' The list is created on the first add. The LstHeadingRow setter can replace it or set it to
    ''' Nothing.
    ''' </summary>
    Public Sub AddHeadingRow(ByVal headingRow As HeadingRow)
        If m_lstHeadingRow Is Nothing Then
            m_lstHeadingRow = New List(Of HeadingRow)
        End If
        m_lstHeadingRow.Add(headingRow)
    End Sub
#End Region

#Region "Variables Set By Child Classes"

    Protected m_dsExport As DataSet
    Protected m_dtExport As DataTable
    Protected m_exportCaption As String

#End Region

#Region "Temporary Workaround for Granular Release (fixed in later builds)"
    ''' <summary>
    ''' Character codes stripped from Excel text. Filled on first use through
    ''' AccessInvalidExcelCharacers.
    ''' </summary>
    Private InvalidExcelCharacers As List(Of Integer) = New List(Of Integer)
#End Region

#Region "ExportCaptions"
    ''' <summary>
    ''' Gets/Sets the caption associated with an export.  Used as the file name for TEXT/PDF/XML export
    ''' and for the tab name on Excel export.  Be sure to limit this to 25 characters so Excel Reports
    ''' will also be valid.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExportCaption() As String
        Get
            Return m_exportCaption
        End Get
        Set(ByVal value As String)
            m_exportCaption = value
        End Set
    End Property

    ''' <summary>
    ''' If no export caption is specified, will return the default tab name using the tab number passed in.
    ''' If it specifies a unique sheet name, will return that
    ''' </summary>
    ''' <param name="sheetNumber">Sheet number to create default tab name from</param>
    ''' <param name="xlsxWorkbook">An INSTANTIATED Excel Workbook that going into to check for unique worksheet names.
    ''' This will be used as follows in this case.  The base export caption is checked
    ''' (sheet number name if not set) and if it is long than 31 (max length of Excel Work Sheets)
    ''' It is truncated to 31 characters.  From then, if the value is not unique, Sheet (2)
    ''' is used.  i.e. Sheet (2).  After that Sheet (3) is appended on, up to 99.
    ''' if xlsxWorkbook is nothing, it returns just the export caption or "Sheet (x) if not  specifed
    ''' </param>
    Public Function GetExportCaption(sheetNumber As Integer, Optional ByVal xlsxWorkbook As Unique.DataFile.XLSX.Export.Document = Nothing) As String
        Dim sheetName As String = ExportCaption
        ' VB treats Nothing as equal to String.Empty, so an unset caption also gets a default
        ' name. With sheetNumber 0 the name stays empty, which is how the PDF callers skip
        ' printing a caption.
        If sheetName = String.Empty AndAlso sheetNumber > 0 Then sheetName = "Sheet " + sheetNumber.ToString

        If xlsxWorkbook IsNot Nothing Then
            ' The length limit and uniqueness check apply only when a workbook is passed. Trim
            ' drops a trailing space left by the cut.
            If Len(sheetName) > MAX_EXCEL_CAPTION_LENGTH Then sheetName = Left(sheetName, MAX_EXCEL_CAPTION_LENGTH).Trim()
            ' The name counts as taken only if an existing sheet name is equal under VB string
            ' "=".
            If xlsxWorkbook.WorkSheets.Exists(Function(x) x.Name = sheetName) Then
                'we must add a number to it
                Dim sheetNameSuffix As Integer = 2
                While (True)
                    'generate a new sheet name
                    Dim suffix As String = " (" + sheetNameSuffix.ToString() + ")"
                    ' Example: a 31-character name already in use gets suffix " (2)" (4
                    ' characters), so its first 27 characters are kept and the result is again 31.
                    ' The loop has no upper bound. It keeps counting until a name is free, and "
                    ' (10)" leaves 26 characters of the base.
                    Dim newSheetNameTest = Left(sheetName, MAX_EXCEL_CAPTION_LENGTH - suffix.Length) + suffix

                    If Not xlsxWorkbook.WorkSheets.Exists(Function(x) x.Name = newSheetNameTest) Then
                        'this one is good, break out
                        sheetName = newSheetNameTest
                        Exit While
                    End If
                    sheetNameSuffix += 1
                End While
            End If
        End If

        Return sheetName
    End Function

    Protected Overridable Function CreateCurrencyExportValue(rawValue As Object) As Unique.DataFile.XLSX.Export.CurrencyExportResult
        Return New Unique.DataFile.XLSX.Export.CurrencyExportResult(CDec(rawValue))
    End Function

    Public Sub DoPDFExport_AddCaption(ByVal mySection As Infragistics.Documents.Report.Section.ISection, textStyle As Infragistics.Documents.Report.Text.Style)
        ' No workbook is passed here, so the caption is printed unchanged with no length limit. An
        ' empty caption prints nothing.
        Dim currentSheetName As String = GetExportCaption(0)
        If currentSheetName <> String.Empty Then
            Dim objText As Infragistics.Documents.Report.Text.IText = mySection.AddText()
            objText.Style = textStyle
            objText.AddContent(currentSheetName)
        End If
    End Sub

    Public Sub DoPDFExport_AddCaption(ByVal myBand As Infragistics.Documents.Report.Band.IBand, textStyle As Infragistics.Documents.Report.Text.Style, Optional ByVal increaseMargins As Boolean = False)
        Dim currentSheetName As String = GetExportCaption(0)
        If currentSheetName <> String.Empty Then
            Dim objText As Infragistics.Documents.Report.Text.IText = myBand.AddText()
            objText.Style = textStyle
            If increaseMargins Then
                ' The 5-point margin is applied only when increaseMargins is True.
                objText.Margins = New Margins(0, 0, 0, 5)
            End If
            objText.AddContent(currentSheetName)
        End If
    End Sub


#End Region

#Region "Export To PDF"

    Protected m_objExportManager As UniqueExportBase

#Region "Standard Grid"
#Region "Export list utils"

    Protected Sub DoPDFExport_AddExportColumn(lstColumns As List(Of ExportColumnBase), exColumn As ExportColumnBase, listProperties As ExportListProperties)
        lstColumns.Add(exColumn)
        listProperties.LastPercentWidth = listProperties.PercentWidth
        listProperties.PercentWidth += exColumn.Width.Value
        ' Widths add up across the current line. Example with a data width of 100: columns of 60
        ' and 50 total 110, so the second column starts a new row.
        If listProperties.PercentWidth > PDFExportDataWidth Then
            exColumn.BeginNewRow = True
            listProperties.PercentWidth = exColumn.Width.Value

            listProperties.LastPercentWidth = listProperties.PercentWidth
        End If
        listProperties.PreviousColumn = exColumn
    End Sub
#End Region

#Region "ExportingToPDF"
    Protected Function ExportToPDF_StandardGrid_DoRows_ExportHeading(lstColumns As List(Of ExportColumnBase), _
                                                             table As ITable, stdBorders As PDFStandardBorders) As ITableCell


        Dim tblCell As Infragistics.Documents.Report.Table.ITableCell = Nothing
        Dim cellBorders As Infragistics.Documents.Report.Borders = stdBorders.BorderCell
        Dim cellStyle As Style = FontManager.ApplyStandardReportFont(7.5, System.Drawing.FontStyle.Regular)
        Dim cellBackground As New Infragistics.Documents.Report.Background(New Infragistics.Documents.Graphics.Color(Drawing.Color.AliceBlue))


        Dim tblRow As Infragistics.Documents.Report.Table.ITableRow = table.AddRow()
        tblRow.KeepWithNext = True 'never let a heading wind up on a new page, unless it's the last row


        Dim paddingBorders As Infragistics.Documents.Report.Borders = stdBorders.BorderFullPaddingCell
        For Each col In lstColumns
            ' The " *" markers are removed only from PDF headings. The Excel and tab-text headings
            ' write col.Caption unchanged.
            Dim capitionText As String = Replace(col.Caption, " *", String.Empty)
            ' tblCell receives, by reference, the padding cell created when a column wraps to a
            ' new row. It is returned so the caller can finish that cell's borders.
            col.AddTextToCell(capitionText, tblRow, table, cellBorders, stdBorders, paddingBorders, tblCell, cellStyle, cellBackground, Nothing)
        Next

        Return tblCell
    End Function
    ''' <summary>
    ''' Adjusts the borders of the last padding cell once the table is done. Nothing happens when no
    ''' column wrapped.
    ''' </summary>
    Protected Sub ExportToPDF_StandardGrid_ManageLastPaddingCell(ByRef paddingCell As ITableCell, stdBorders As PDFStandardBorders)
        If paddingCell Is Nothing Then Exit Sub
        If paddingCell.Borders Is stdBorders.BorderFullPaddingCell Then
            paddingCell.Borders = stdBorders.BorderUpperPaddingCell
        ElseIf paddingCell.Borders Is stdBorders.BorderLowerPaddingCell Then
            paddingCell.Borders = stdBorders.BorderMiddlePaddingCell
        End If

    End Sub
#End Region
#End Region


#End Region

#Region "Export To Excel"
#Region "Excel XLSX"

    Public Overridable Sub DoExcelExport_ExportDataXLSX(ByVal doc As Unique.DataFile.XLSX.Export.Document, ByRef sheetNumber As Integer, ByRef exportRowIndex As Integer)
        'Must be implemented in the child class to set how data is exported and what columns are exported.
        Throw New ApplicationException("Excel export not supported for object, " + Me.GetType().ToString())
    End Sub


    Public Function DoExcelExportXLSX(ByVal p_exportManager As UniqueExportBase, ByRef sheetNumber As Integer, ByVal doc As Unique.DataFile.XLSX.Export.Document) As Boolean
        ' The manager is stored before the support check, so caption and row-limit helpers that
        ' read ExportManager can work.
        exportManager = p_exportManager
        If Not ExcelExportSupported Then Return False

        Dim sheetName As String = DoExcelExport_GetExportCaption(sheetNumber)
        sheetName = FileHelperFunctions.ReplaceInvalidCharactersInFileName(sheetName)

        Dim columnAtt As New List(Of Unique.DataFile.ExportBase.Attributes.ColumnAttributes)
        Dim exportStartRowIndex As Integer = 1
        Dim maxColNum As Integer
        Dim mcw As Integer
        ' A single-row table is exported as a card: 2 columns at width 35. Zero or several rows
        ' give every data column a minimum width of 24. m_dtExport must be set by the child class
        ' before this call.
        If m_dtExport.Rows.Count = 1 Then
            'for a card, we want to start at a lowish column #, and can not go past 2 columns
            maxColNum = 2
            mcw = 35
        Else
            maxColNum = m_dtExport.Columns.Count
            mcw = 24 'we will add a minimum width for each column and it will be the max  of the calculated value (below this call) and the standard width
        End If

        ' One attribute covers the range 1 to maxColNum with width mcw.
        Dim dayWork As New Unique.DataFile.ExportBase.Attributes.ColumnAttributes(exportStartRowIndex, maxColNum, mcw)
        columnAtt.Add(dayWork)
        doc.AddSheet(sheetName, columnAtt)


        Dim exportRowIndex As Integer = 1


        'Allow text to be added to the header if dependant code inherits the BaseObject.
        ExportToExcel__AddHeaderTextXLSX(doc, sheetNumber, exportRowIndex)
        DoExcelExport_ExportDataXLSX(doc, sheetNumber, exportRowIndex)
        ' The number advances only after this sheet's data is written, so the next object names
        ' and fills the next sheet.
        sheetNumber += 1
        Return True

    End Function

    ''' <summary>
    ''' Exports the 'HeadingRow's to Excel's Sheet.
    ''' </summary>
    ''' <param name="doc">XLSX Document to export details to.</param>
    ''' <param name="sheetnumber">The current sheet to export to in the workbook.</param>
    ''' <param name="exportRowIndex"></param>
    ''' <remarks></remarks>
    Public Sub ExportToExcel__AddHeaderTextXLSX(doc As Unique.DataFile.XLSX.Export.Document, sheetnumber As Integer, ByRef exportRowIndex As Integer)

        If Not HasHeadings Then Exit Sub

        For Each hRow As HeadingRow In LstHeadingRow
            doc.WorkSheets(sheetnumber).AddRow()

            'Current BaseObject Does NOT have any properties or fields that determines HTML or TEXT for EXCEL or others where spaces are used for alignment/ to make things readable.
            doc.WorkSheets(sheetnumber).AddCell(hRow.RawText, Unique.DataFile.XLSX.Export.CellStyles.Heading_UserSpecified)

            doc.WorkSheets(sheetnumber).FinishRow()
            exportRowIndex += 1


        Next

    End Sub

    ''' <summary>
    ''' Children return True to enable Excel export. Otherwise both Excel entry points return False
    ''' without writing.
    ''' </summary>
    Public Overridable ReadOnly Property ExcelExportSupported() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

    Public Overridable Sub DoExcelExport_ExportData(ByVal sheet As Infragistics.Excel.Worksheet)
        'Must be implemented in the child class to set how data is exported and what columns are exported.
        Throw New ApplicationException("Excel export not supported for object, " + Me.GetType().ToString())
    End Sub

    Public Overridable Sub DoExcelExport_ExportData(ByVal sheet As Unique.DataFile.XLSX.Export.WorkSheet)
        'Must be implemented in the child class to set how data is exported and what columns are exported.
        Throw New ApplicationException("Excel export not supported for object, " + Me.GetType().ToString())
    End Sub

    Public Function DoExcelExport_GetExportCaption(sheetNumber As Integer) As String
        ' ExportManager must be set first. DoExcelExport and DoExcelExportXLSX do this before
        ' calling.
        Dim sheetName As String = GetExportCaption(sheetNumber, ExportManager.ExcelXLSXWorkbook)
        If Len(sheetName) > MAX_EXCEL_CAPTION_LENGTH Then sheetName = Left(sheetName, MAX_EXCEL_CAPTION_LENGTH)
        Return sheetName
    End Function

    ''' <summary>
    ''' These are the sheet row limits of the legacy .xls format (65536) and of .xlsx (1048576).
    ''' Custom template exports use the legacy workbook.
    ''' </summary>
    Public Shared ReadOnly Property ExcelMaxRows(ByVal isCustomReportExport As Boolean) As Integer
        Get
            If isCustomReportExport Then
                Return 65536
            End If
            Return 1048576
        End Get
    End Property

    Public Function ExcelConvertFontSizeToHeight(ByVal fontSize As Single) As Integer
        ' Excel row heights are in twentieths of a point, so 10 pt gives 200. CInt rounds half to
        ' even, so 10.5 also gives 200. The result is never below 20, which is one point.
        Return Math.Max(20, CInt(fontSize) * 20)
    End Function

    Public Sub ExportToExcel__ExportHeading(ByVal sheet As Unique.DataFile.XLSX.Export.WorkSheet, ByVal lstColumns As List(Of ExportColumnBase), ByRef exportRowIndex As Integer, ByVal indentLevel As Integer)
        ' Excel allows outline levels up to 7, so deeper indents are capped at 7.
        sheet.AddRow(Math.Min(indentLevel, 7).ToString())
        For Each col In lstColumns
            sheet.AddCell(col.Caption, Unique.DataFile.XLSX.Export.CellStyles.DataFile_HeadingRow)
        Next

        sheet.FinishRow()
        exportRowIndex += 1
    End Sub
    ''' <summary>
    ''' Exports the 'HeadingRow's to Excel's Sheet.
    ''' </summary>
    ''' <param name="sheet">Current Workbook that needs to exported to.</param>
    ''' <param name="exportRowIndex"></param>
    ''' <remarks></remarks>
    Public Sub ExportToExcel__AddHeaderText(sheet As Unique.DataFile.XLSX.Export.WorkSheet, ByRef exportRowIndex As Integer)

        If Not HasHeadings Then Exit Sub

        For Each hRow As HeadingRow In LstHeadingRow
            sheet.AddRow()
            sheet.AddCell(hRow.RawText, Unique.DataFile.XLSX.Export.CellStyles.Heading_Text)
            sheet.FinishRow()
            exportRowIndex += 1
        Next

    End Sub

    Public Function CreateColumnWidthsFromList(columnList As List(Of ExportColumnBase)) As List(Of Unique.DataFile.ExportBase.Attributes.ColumnAttributes)
        Dim currentColWidths As New List(Of Unique.DataFile.ExportBase.Attributes.ColumnAttributes)
        For Each col In columnList
            ' ExportIndex is zero-based and Excel columns here start at 1. Width comes from the
            ' caption length, floored at 12. Example: "ID" gives 12, and a 20-character caption
            ' gives 20.
            currentColWidths.Add(New Unique.DataFile.ExportBase.Attributes.ColumnAttributes(col.ExportIndex + 1, col.ExportIndex + 1, CheckColumnWidth(col.Caption.Length)))
        Next
        Return currentColWidths
    End Function

    Public Function CreateColumnWidthsFromList(columnWidths As List(Of Integer)) As List(Of Unique.DataFile.ExportBase.Attributes.ColumnAttributes)
        Dim currentColWidths As New List(Of Unique.DataFile.ExportBase.Attributes.ColumnAttributes)
        Dim exportIndex As Integer = 1
        For Each col In columnWidths
            currentColWidths.Add(New Unique.DataFile.ExportBase.Attributes.ColumnAttributes(exportIndex, exportIndex, CheckColumnWidth(col)))
            exportIndex += 1
        Next
        Return currentColWidths
    End Function

    ''' <summary>
    ''' Widths below 12 are raised to 12. Zero and negative values also become 12.
    ''' </summary>
    Public Function CheckColumnWidth(currentColumnWidth As Integer) As Integer
        Dim minimumWidth As Integer = 12
        If currentColumnWidth < minimumWidth Then
            Return minimumWidth
        Else
            Return currentColumnWidth
        End If
    End Function

#Region "Temporary Workaround for Granular Release (fixed in later builds)"
    ''' <summary>
    ''' Add some character, into the list of chairs to not export when
    ''' exporting to Excel (XML)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property AccessInvalidExcelCharacers() As List(Of Integer)
        Get
            ' An empty list always triggers a reload. Setting an empty list therefore cannot
            ' switch the filtering off.
            If InvalidExcelCharacers.Any Then
                Return InvalidExcelCharacers
            Else
                LoadInvalidXmlWriterCharacters()
                Return InvalidExcelCharacers
            End If
        End Get
        Set(ByVal p_value As List(Of Integer))
            InvalidExcelCharacers = p_value
        End Set
    End Property
    Public Const MAX_EXCEL_CAPTION_LENGTH As Integer = 31
#End Region

#End Region

#Region "Export To Text"
    Public Function DoExcelExport(ByVal p_exportManager As UniqueExportBase, ByRef sheetNumber As Integer) As Boolean
        exportManager = p_exportManager
        If Not ExcelExportSupported Then Return False

        ' In MultipleFiles mode each object starts its own workbook and numbering restarts at 1.
        ' Otherwise the number is advanced before naming, unlike the XLSX path, which advances
        ' after.
        If p_exportManager.ExportSetting = UniqueExportBase.ExportOption.MultipleFiles Then
            'if we want one file per report.  For a single file, this code will not run.
            'but will run once for each report in the 'multiple files' senario
            ExportManager.ExportToExcel_CreateWorkbookObject()
            sheetNumber = 1
        Else
            sheetNumber += 1
        End If

        Dim sheetName As String = DoExcelExport_GetExportCaption(sheetNumber)

        ' The suffix is appended after the caption was already cut to 31 characters, so the
        ' combined name is cut again. Trim drops a space left at the cut.
        If Not String.IsNullOrEmpty(OverrideSheetName) Then
            sheetName += "-" + OverrideSheetName
            If sheetName.Length > MAX_EXCEL_CAPTION_LENGTH Then sheetName = Left(sheetName, MAX_EXCEL_CAPTION_LENGTH).Trim()
        End If

        sheetName = FileHelperFunctions.ReplaceInvalidCharactersInFileName(sheetName)

        ' Custom template exports go through the Infragistics Excel workbook. All other exports
        ' use the XLSX document.
        If ExportManager.ExportingCustomTemplate Then
            'old library
            Dim sheet As Infragistics.Excel.Worksheet = AddNewSheet(sheetName, sheetNumber)
            DoExcelExport_ExportData(sheet)

        Else
            'new unique library.
            Dim sheet As Unique.DataFile.XLSX.Export.WorkSheet = AddNewUniqueSheet(sheetName, sheetNumber)
            DoExcelExport_ExportData(sheet)
        End If


        If p_exportManager.ExportSetting = UniqueExportBase.ExportOption.MultipleFiles Then
            p_exportManager.ExportToExcel_SaveWorkbook(p_exportManager.FileName, Nothing)
            'If we want to make multiple files, we can call SaveWorkbook from here.
            'if not, then do this process outside this DoExport in exportManager.CurrentReport.DataTypeObject.
            'uses File name we specify, and passes custom methods to figuring out the sub-path
        End If
        Return True

    End Function


    Private Function AddNewUniqueSheet(sheetName As String, sheetNumber As Integer) As Unique.DataFile.XLSX.Export.WorkSheet
        Dim sheet As Unique.DataFile.XLSX.Export.WorkSheet = Nothing
        Try
            ' Any failure to add the sheet causes one retry with the plain caption, without the
            ' OverrideSheetName suffix. A second failure propagates.
            sheet = ExportManager.ExcelXLSXWorkbook.AddSheet(sheetName, Nothing)
        Catch ex As Exception
            'for unexpected or some-what expected long tab names
            sheetName = DoExcelExport_GetExportCaption(sheetNumber)
            sheetName = FileHelperFunctions.ReplaceInvalidCharactersInFileName(sheetName)
            sheet = ExportManager.ExcelXLSXWorkbook.AddSheet(sheetName, Nothing)
        End Try
        Return sheet
    End Function

    Private Function AddNewSheet(sheetName As String, sheetNumber As Integer) As Infragistics.Excel.Worksheet
        Dim sheet As Infragistics.Excel.Worksheet
        Try
            sheet = ExportManager.ExcelWorkbook.Worksheets.Add(sheetName)
        Catch ex As Exception
            'for unexpected or some-what expected long tab names
            sheetName = DoExcelExport_GetExportCaption(sheetNumber)
            sheetName = FileHelperFunctions.ReplaceInvalidCharactersInFileName(sheetName)
            sheet = ExportManager.ExcelWorkbook.Worksheets.Add(sheetName)
        End Try
        Return sheet
    End Function

#Region "Temporary Workaround for Granular Release (fixed in later builds)"

    Public Sub LoadInvalidXmlWriterCharacters()
        ' Initializes the array with all the invalid characters between 0 and 31
        Dim InvalidCharacters As New List(Of Integer)
        ' XML 1.0 allows only tab, line feed and carriage return below code 32. Every other
        ' control code from 0 to 31 goes into the list.
        For i As Integer = 0 To 31
            Select Case i
                Case 9, 10, 13
                Case Else
                    InvalidCharacters.Add(i)
            End Select
        Next
        AccessInvalidExcelCharacers = InvalidCharacters
    End Sub

    ''' <summary>
    ''' This should remove any invalid xml characters which produce errors when trying to open it call to the XML writo
    ''' </summary>
    ''' <param name="stringToCheck"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReplaceInvalidExcelExportChars(ByVal stringToCheck As String) As String
        Dim arrow As String = "←"
        For Each xmlChar In AccessInvalidExcelCharacers
            ' Code 27 is replaced with a visible arrow instead of being dropped. stringToCheck
            ' must not be Nothing, because the list is never empty once loaded.
            If xmlChar = 27 Then
                stringToCheck = stringToCheck.Replace(ChrW(xmlChar), arrow)
            Else
                stringToCheck = stringToCheck.Replace(ChrW(xmlChar), String.Empty)
            End If
        Next

        Return stringToCheck
    End Function
#End Region

    Public Function ExportToExcel__CheckIfAtMaxRows(ByVal exportRowIndex As Integer) As Boolean
        ' now set in the excel object, so we don't sweat it too much here
        If exportRowIndex >= ExportableBaseObject.ExcelMaxRows(ExportManager.ExportingCustomTemplate) Then
            m_objExportManager.MaximumRecordsExceeded = True
            Return True
        End If
        Return False
    End Function



#End Region

#Region "TabText Export"

    ''' <summary>
    ''' Exports the column headings for a list object.  In the heading the tab character
    ''' is needed before a column, never after.  It is an ending point.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub DoTabTextExport_ExportHeading(ByVal lstColumns As List(Of ExportColumnBase), ByVal writer As IO.StreamWriter)
        ' isFirstColumn starts False and becomes True after the first column. A tab is therefore
        ' written before every column except the first, and never after the last. Example: A, B, C
        ' gives "A<tab>B<tab>C" plus CRLF.
        Dim isFirstColumn As Boolean = False
        For Each col In lstColumns
            Dim header As String = col.Caption

            If isFirstColumn Then
                writer.Write(Chr(9))
            Else
                isFirstColumn = True
            End If

            writer.Write(header)
        Next

        writer.Write(vbCrLf)


        ' The heading line reaches the stream before any data rows are written.
        writer.Flush()
    End Sub

#End Region

#End Region
End Class

End Namespace
