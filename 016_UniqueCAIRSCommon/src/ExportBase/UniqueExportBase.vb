' Drives the export of a list of ExportableBaseObject items to Excel, PDF or XPS, handing each
' item this manager so it can reach the shared workbook, report section, XML writer and text
' writer. For Excel, either an XLSX document is built through ExportToExcel_DoExportXLSX, or a
' workbook is created by ExportToExcel_CreateWorkbookObject, filled through ExportToExcel_DoExport
' and written by ExportToExcel_SaveWorkbook. The save clears the workbook references, so a create
' must come before every save. For PDF, BeginPDFExport starts a report with one section, each item
' adds to that section, and the result is published to a memory stream and cleared by
' FinalizePDFExport. Within this class, ExportSetting changes behaviour only when it is
' MultipleFiles.
Imports Unique.Utilities.FileHelperFunctions
Imports Infragistics.Documents.Report

Namespace ExportBase

    ''' <summary>
    ''' Class Designed To Encapsulate Any Number of Exportable Classes On The Screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Class UniqueExportBase

        Public Sub ExportToExcelFile(ByVal lstExport As List(Of ExportableBaseObject), ByVal p_fileName As String, ByVal createXLSXfirstWay As Boolean)
            ' With createXLSXfirstWay the main output is an XLSX Document filled by
            ' ExportToExcel_DoExportXLSX and saved under the name with .xls changed to .xlsx.
            ' Otherwise ExportingCustomTemplate is set, so CreateWorkbookObject makes an
            ' Infragistics workbook that is filled by DoExcelExport and saved under the given
            ' name. Both paths throw ApplicationException for MultipleFiles; on the XLSX path that
            ' check is reached only while a debugger is attached.
            If createXLSXfirstWay Then
                ExportingCustomTemplate = False
                Dim LocalCurrencySymbol As String = Unique.Framework.SystemSetting.LoadStandard.GetString("Current_Currency_Symbol")
                Dim ForeignCurrencySymbol As String = Unique.Framework.SystemSetting.LoadStandard.GetString("Foreign_Currency_Symbol")
                Dim UseForeignCurrency As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use_Foreign_Currency", False)
                ' When foreign currency is disabled, the foreign symbol is forced to the local
                ' one, so both symbols set on the document below are the same.
                If Not UseForeignCurrency Then ForeignCurrencySymbol = LocalCurrencySymbol
                FileName = p_fileName
                ' While a debugger is attached, a second document from
                ' ExportToExcel_CreateWorkbookObject is filled through DoExcelExport and saved at
                ' the unmodified file name. If that name already ends in .xlsx, the save below
                ' writes to the same path.
                If System.Diagnostics.Debugger.IsAttached Then
                    m_folderName = String.Empty
                    If Me.ExportSetting = ExportOption.MultipleFiles Then
                        Throw New ApplicationException("Saving of multiple XLS files is not supported in this context.")
                    Else
                        ExportToExcel_CreateWorkbookObject()
                        ExportToExcel_DoExport(lstExport)
                        ExportToExcel_SaveWorkbook(FileName)
                    End If
                End If
                ' Replace changes every ".xls", e.g. "Sales.xls" becomes "Sales.xlsx"; a name with
                ' neither extension is left unchanged.
                If Not InStr(FileName, ".xlsx") > 0 Then
                    FileName = Replace(FileName, ".xls", ".xlsx")
                End If
                ' This local document is filled and saved directly; it is not the
                ' ExcelXLSXWorkbook property that ExportToExcel_DoExport uses.
                Dim d As New Unique.DataFile.XLSX.Export.Document
                ExportToExcel_DoExportXLSX(lstExport, d)
                d.LocalCurrencySymbol = LocalCurrencySymbol
                d.ForeignCurrencySymbol = ForeignCurrencySymbol
                d.Save(FileName)
            Else
                ExportingCustomTemplate = True
                FileName = p_fileName
                m_folderName = String.Empty
                If Me.ExportSetting = ExportOption.MultipleFiles Then
                    Throw New ApplicationException("Saving of multiple XLS files is not supported in this context.")
                Else
                    ExportToExcel_CreateWorkbookObject()
                    ExportToExcel_DoExport(lstExport)
                    ExportToExcel_SaveWorkbook(FileName)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Gives each item this manager and skips items whose ExcelExportSupported is False. The
        ''' rest write into the same document, sharing one accCount variable across the loop;
        ''' m_totalWorkbooks is reset to 0 as in ExportToExcel_DoExport.
        ''' </summary>
        Protected Overridable Sub ExportToExcel_DoExportXLSX(ByVal lstExport As List(Of ExportableBaseObject), ByVal doc As Unique.DataFile.XLSX.Export.Document)
            Dim accCount As Integer
            m_totalWorkbooks = 0
            For Each objExport As ExportableBaseObject In lstExport
                objExport.ExportManager = Me
                If Not objExport.ExcelExportSupported Then
                    Continue For
                Else
                    ExportToExcel_DoExport_BeforeExportXLSX(objExport)
                    objExport.DoExcelExportXLSX(Me, accCount, doc)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Empty hook called before each supported item's XLSX export; subclasses can override it
        ''' to act before that item writes.
        ''' </summary>
        Protected Overridable Sub ExportToExcel_DoExport_BeforeExportXLSX(ByVal objExport As ExportableBaseObject)

        End Sub

        ''' <summary>
        ''' Builds field definitions from a DataTable and drops any column whose name contains
        ''' "GUID" in any case, e.g. "RowGuid" is omitted while "Amount" keeps its name and caption.
        ''' </summary>
        Private Function ExportToExcelFile_GetSchema(ByVal dt As System.Data.DataTable) As IEnumerable(Of Unique.DataFile.ExportBase.Field)
            Dim flds As New List(Of Unique.DataFile.ExportBase.Field)
            For Each col As System.Data.DataColumn In dt.Columns
                Dim fld As New Unique.DataFile.ExportBase.Field
                If InStr(UCase(col.ColumnName), "GUID") = 0 Then
                    fld.PropertyName = col.ColumnName
                    fld.Caption = col.Caption
                    fld.WideColumn = False
                    flds.Add(fld)
                End If
            Next
            Return flds
        End Function

        ''' <summary>
        ''' Same loop as the XLSX variant, but each item runs DoExcelExport against the manager's
        ''' workbook properties. With MultipleFiles a fresh workbook object replaces the previous
        ''' one before each supported item. Resetting m_totalWorkbooks makes the save counter start
        ''' again at 1 for this run.
        ''' </summary>
        Protected Overridable Sub ExportToExcel_DoExport(ByVal lstExport As List(Of ExportableBaseObject))

            Dim accCount As Integer
            m_totalWorkbooks = 0
            For Each objExport As ExportableBaseObject In lstExport
                objExport.ExportManager = Me
                If Not objExport.ExcelExportSupported Then
                    Continue For
                Else
                    ExportToExcel_DoExport_BeforeExport(objExport)
                    If m_exportSetting = ExportOption.MultipleFiles Then
                        ExportToExcel_CreateWorkbookObject()
                    End If
                    objExport.DoExcelExport(Me, accCount)
                End If
            Next

        End Sub

        ''' <summary>
        ''' Empty hook run before each supported item in ExportToExcel_DoExport, ahead of any
        ''' per-item workbook creation.
        ''' </summary>
        Protected Overridable Sub ExportToExcel_DoExport_BeforeExport(ByVal objExport As ExportableBaseObject)

        End Sub

        ''' <summary>
        ''' Selects which workbook field is live: True means m_workBookExcel, False means
        ''' m_workBookExcelXLSX. CreateWorkbookObject and SaveWorkbook both read it, so it must not
        ''' change between those calls.
        ''' </summary>
        Private m_exportCustomTemplate As Boolean
        Private m_workBookExcel As Infragistics.Excel.Workbook
        Private m_workBookExcelXLSX As Unique.DataFile.XLSX.Export.Document
        ''' <summary>
        ''' Count of workbooks saved under MultipleFiles in the current run; each new value is
        ''' appended to that file's name.
        ''' </summary>
        Protected m_totalWorkbooks As Integer
        Public Property ExportingCustomTemplate() As Boolean
            Get
                Return m_exportCustomTemplate
            End Get
            Set(ByVal value As Boolean)
                m_exportCustomTemplate = value
            End Set
        End Property
        Private m_currentCurrencySymbol As String
        Private m_foreignCurrencySymbol As String

        Public Property ExcelWorkbook() As Infragistics.Excel.Workbook
            Get
                Return m_workBookExcel
            End Get
            Set(ByVal value As Infragistics.Excel.Workbook)
                m_workBookExcel = value
            End Set
        End Property

        Public Property ExcelXLSXWorkbook() As Unique.DataFile.XLSX.Export.Document
            Get
                Return m_workBookExcelXLSX
            End Get
            Set(ByVal value As Unique.DataFile.XLSX.Export.Document)
                m_workBookExcelXLSX = value
            End Set
        End Property

        ''' <summary>
        ''' Appended to every file name built for MultipleFiles saves, whichever workbook type is
        ''' being saved.
        ''' </summary>
        Public ReadOnly Property ExcelFileExtension As String
            Get
                Return ".xlsx"
            End Get
        End Property


        ''' <summary>
        ''' Must run before each ExportToExcel_SaveWorkbook, since the save clears both workbook
        ''' properties afterwards.
        ''' </summary>
        Public Sub ExportToExcel_CreateWorkbookObject()
            If Me.ExportingCustomTemplate Then
                Me.ExcelWorkbook = New Infragistics.Excel.Workbook()
            Else
                Me.ExcelXLSXWorkbook = New Unique.DataFile.XLSX.Export.Document()
            End If
        End Sub

        ''' <summary>
        ''' Saves the Excel Document
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub ExportToExcel_SaveWorkbook(ByVal fileName As String, Optional ByVal lstAddToFile As List(Of String) = Nothing)
            ' Under MultipleFiles the name becomes base, count and extra names joined by dashes
            ' plus .xlsx; e.g. the third save with fileName "Rep" and lstAddToFile {"A/B"} gives
            ' "Rep-3-A-B.xlsx". Any other setting saves exactly to fileName.
            Dim thisFileName As String
            Try
                If m_exportSetting = ExportOption.MultipleFiles Then
                    ' working starts as fileName's length minus the folder's length and grows by
                    ' each cleaned extra name. The loop stops before appending a name that takes
                    ' it past 200, so that name and all later ones are dropped; the dashes and the
                    ' count are not counted.
                    Dim working As Integer = fileName.Length - m_folderName.Length
                    m_totalWorkbooks += 1
                    thisFileName = fileName & "-" & m_totalWorkbooks.ToString
                    If Not lstAddToFile Is Nothing Then
                        For Each fn As String In lstAddToFile
                            ' Cleaning turns characters such as slashes and dots into allowed ones
                            ' before the name is measured and appended.
                            fn = Trim(Me.CleanFileName(fn))
                            working += fn.Length
                            If working > 200 Then Exit For
                            thisFileName &= "-" & fn
                        Next
                    End If
                    thisFileName &= Me.ExcelFileExtension
                Else
                    thisFileName = fileName
                End If
                If Me.ExportingCustomTemplate Then
                    ExcelWorkbook.Save(thisFileName)
                Else
                    ExcelXLSXWorkbook.Save(thisFileName)
                End If
            Finally
                ' Runs even when Save throws, so a failed save also leaves no workbook to reuse
                ' and the next export must create a new one.
                ExcelXLSXWorkbook = Nothing
                ExcelWorkbook = Nothing
            End Try
        End Sub

        Private m_XMLWriter As System.Xml.XmlTextWriter
        Protected m_reportCaption As String
        Protected m_exportSetting As ExportOption
        Protected m_excludePageHeading As Boolean
        Private m_fileName As String
        Protected m_folderName As String

        Public MaximumRecordsExceeded As Boolean

        Public Enum ExportOption
            AllBands
            SingleBand
            ExpandedData
            MultipleFiles
            ''' <summary>No export option: one file, like every value but MultipleFiles.</summary>
            None = 4
            ''' <summary>
            ''' The options the client's export forms and ExportableObject (001) and the billing exports
            ''' (018) name, appended in the order below; UniqueExportBase itself writes one file for each.
            ''' </summary>
            OneRecord = 5
            FlatList = 6
            ExpandedList = 7
            Standard = 8
            AllLevels = 9
            TopLevel = 10
            OnePerFolder = 11
            ExpandedOnly = 12
            AllLevelsTopLevelFirst = 13
            ExportBoth = 14
            DetailOnly = 15
            ExportOnlyExpandedBands = 16
            SpreadOverMultiple = 17
            XLS = 18
            Printout = 19
            PerformActionOut = 20
        End Enum

        ''' <summary>
        ''' Items read this in DoXMLExport and write to it directly, so a subclass must assign it
        ''' through the protected setter before calling them.
        ''' </summary>
        Public Property XMLWriter() As System.Xml.XmlTextWriter
            Get
                Return m_XMLWriter
            End Get
            Protected Set(ByVal value As System.Xml.XmlTextWriter)
                m_XMLWriter = value
            End Set
        End Property

        ''' <summary>
        ''' The export option defaults to None, which takes the single-file save path.
        ''' </summary>
        Public Sub New(ByVal p_reportCaption As String, Optional ByVal p_exportSetting As ExportOption = ExportOption.None)
            m_reportCaption = p_reportCaption
            m_exportSetting = p_exportSetting
        End Sub

        Public ReadOnly Property ReportCaption() As String
            Get
                Return m_reportCaption
            End Get
        End Property

        ''' <summary>
        ''' Provides The Export Desired Export Option
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ExportSetting() As ExportOption
            Get
                Return m_exportSetting
            End Get
        End Property

        Public Property ExcludePageHeading() As Boolean
            Get
                Return m_excludePageHeading
            End Get
            Set(ByVal value As Boolean)
                m_excludePageHeading = value
            End Set
        End Property

        ''' <summary>
        ''' Takes The Given Raw File Name And Returns With The Invalid
        ''' Characters Replaced by Valid Ones.
        ''' </summary>
        ''' <param name="rawName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function CleanFileName(ByVal rawName As String) As String
            ' Maps characters: slashes to "-", commas and colons to spaces, "*" to "~", "?" to
            ' "!", "." to "_", quotes to "'", "<" to "(", ">" to ")", "|" to "-". Because dots are
            ' replaced, any extension must be appended after cleaning.
            rawName = rawName.Replace("/", "-")
            rawName = rawName.Replace("\", "-")
            rawName = rawName.Replace(",", " ")
            rawName = rawName.Replace(":", " ")
            rawName = rawName.Replace("*", "~")
            rawName = rawName.Replace("?", "!")
            rawName = rawName.Replace(".", "_")
            rawName = rawName.Replace("""", "'")
            rawName = rawName.Replace("<", "(")
            rawName = rawName.Replace(">", ")")
            rawName = rawName.Replace("|", "-")

            Return rawName
        End Function


        Public Function GetExportTempFileName(ByVal fileExtension As String) As String
            Return GetExportTempFileName(fileExtension, IO.Path.GetTempPath)
        End Function

        ''' <summary>
        ''' Builds "&lt;caption&gt; &lt;long date&gt; &lt;long time&gt;" and cleans it so characters
        ''' such as the time's colons become spaces. It then adds the extension, after cleaning so
        ''' its dot is kept, and joins the result to rootPath; the public overload uses the system
        ''' temp folder.
        ''' </summary>
        Protected Function GetExportTempFileName(ByVal fileExtension As String, ByVal rootPath As String) As String
            Dim now As Date = Date.Now
            Dim FormattedNow As String = now.ToLongDateString & " " & now.ToLongTimeString
            Dim tempName As String = ReportCaption & " " & FormattedNow
            tempName = CleanFileName(tempName)
            Return CombinePathAndFileName(rootPath, tempName & fileExtension)
        End Function

        Public Property FileName() As String
            Get
                Return m_fileName
            End Get
            Set(ByVal Value As String)
                m_fileName = Value
            End Set
        End Property

        Public Property LandscapeOrientation As Boolean
        Public Property PortraitDataWidth As Integer?
        Public Property LandscapeDataWidth As Integer?
        Public ReadOnly Property PDFExportDataWidth As Integer
            Get
                ' Uses the setting for the current orientation, defaulting to 150 for landscape or
                ' 100 for portrait, then clamps it to 50..300; e.g. PortraitDataWidth 20 gives 50
                ' and LandscapeDataWidth 400 gives 300.
                Dim intReturn As Integer
                If LandscapeOrientation Then
                    intReturn = LandscapeDataWidth.GetValueOrDefault(150)
                Else
                    intReturn = PortraitDataWidth.GetValueOrDefault(100)
                End If

                intReturn = Math.Min(intReturn, 300)
                intReturn = Math.Max(intReturn, 50)

                Return intReturn
            End Get
        End Property

        'Export to PDF

        '''<summary>
        ''' Gets The PDF Format Byte Array For The Passed Collection Of Data
        ''' </summary>
        ''' <param name="lstExport">List of Export Data To Be Dumped To The File</param>
        ''' <returns>Byte Array Representing The PDF Document</returns>
        Public Overridable Function ExportToPDFBytes(ByVal lstExport As List(Of ExportableBaseObject)) As Byte()
            ' Returns an empty array, not Nothing, when no report is built (e.g. lstExport is
            ' Nothing). FinalizePDFExport clears the report fields after Publish, and the bytes
            ' are read from the stream afterwards.
            Dim pdfReportData As Byte() = New Byte() {}

            Dim rptDocument As Report = ExportToPDFReportObject(lstExport)
            If rptDocument Is Nothing Then Return pdfReportData

            Dim stream As New System.IO.MemoryStream
            rptDocument.Publish(stream, FileFormat.PDF)
            Me.FinalizePDFExport(True)
            pdfReportData = stream.ToArray
            Return pdfReportData

        End Function

        ''' <summary>
        ''' Same flow as ExportToPDFBytes but published in XPS format.
        ''' </summary>
        Public Overridable Function ExportToXPSBytes(ByVal lstExport As List(Of ExportableBaseObject)) As Byte()
            Dim XpsReportData As Byte() = New Byte() {}
            Dim rptDocument As Report = ExportToPDFReportObject(lstExport)
            If rptDocument Is Nothing Then Return XpsReportData
            Dim stream As New System.IO.MemoryStream
            rptDocument.Publish(stream, FileFormat.XPS)
            Me.FinalizePDFExport(True)
            XpsReportData = stream.ToArray
            Return XpsReportData
        End Function

        ''' <summary>
        ''' Report and section shared by BeginPDFExport, the export items and FinalizePDFExport;
        ''' FinalizePDFExport(True) sets both back to Nothing.
        ''' </summary>
        Protected m_reportDocumentPDF As Report
        Protected m_docSectionPDF As Section.ISection
        Public ReadOnly Property PDFReportSection As Section.ISection
            Get
                Return m_docSectionPDF
            End Get
        End Property

        ''' <summary>
        ''' Exports PDF Data To The Passed Report Object
        ''' </summary>
        ''' <param name="lstExport"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function ExportToPDFReportObject(ByVal lstExport As List(Of ExportableBaseObject)) As Report
            ' Every item writes into the one section started here. isFirstSection stays True until
            ' an item returns True, so an item that writes nothing, such as an empty text object,
            ' does not use it up. The report is returned unpublished, and the fields stay set
            ' until FinalizePDFExport(True) runs.
            If lstExport Is Nothing Then Return Nothing
            m_docSectionPDF = Me.BeginPDFExport
            Dim isFirstSection As Boolean = True
            For Each objExport As ExportableBaseObject In lstExport
                If objExport.DoPDFExport(Me, m_docSectionPDF, isFirstSection) Then
                    isFirstSection = False
                End If
            Next
            Return m_reportDocumentPDF
        End Function


        ''' <summary>
        ''' Starts a fresh Report, replacing any previous one, with a single section using narrow
        ''' margins and the chosen orientation; page numbering and the header are added only when
        ''' ExcludePageHeading is False.
        ''' </summary>
        Public Overridable Function BeginPDFExport() As Section.ISection
            m_reportDocumentPDF = New Report
            'Add a section to the Report where the DataGrid will be exported.
            Dim mySection As Section.ISection = m_reportDocumentPDF.AddSection()
            mySection.PageMargins = New Infragistics.Documents.Report.Margins(Infragistics.Documents.Report.PageMargins.Narrow.Left,
                Infragistics.Documents.Report.PageMargins.Narrow.Right,
                Infragistics.Documents.Report.PageMargins.Narrow.Top,
                Infragistics.Documents.Report.PageMargins.Narrow.Bottom)
            Me.SetPageOrientation(mySection)
            If Not Me.ExcludePageHeading Then
                Me.ExportToPDF_AddPageNumbering(mySection)
                Me.ExportToPDF_AddHeader(mySection)
            End If
            Return mySection
        End Function

        ''' <summary>
        ''' Sets Letter paper, then rebuilds the section size from the larger and smaller of its
        ''' current dimensions, so the result does not depend on its current orientation. For
        ''' example, a 600 x 800 section becomes 800 x 600 in landscape and stays 600 x 800 in
        ''' portrait. The printing orientation preference is set to match, combined with
        ''' OrientationFromPreview.
        ''' </summary>
        Protected Sub SetPageOrientation(ByVal mySection As Section.ISection)
            m_reportDocumentPDF.Preferences.Printing.PaperSize = Infragistics.Documents.Report.Preferences.Printing.PaperSize.Letter
            'Infragistics 11 has a workable solution see https://forums.infragistics.com/forums/p/57640/363134.aspx
            Dim intWidthAfterRotation As Single = System.Math.Max(mySection.PageSize.Height, mySection.PageSize.Width)
            Dim intHeightAfterRotation As Single = System.Math.Min(mySection.PageSize.Height, mySection.PageSize.Width)
            If Me.LandscapeOrientation Then
                mySection.PageSize = New PageSize(intWidthAfterRotation, intHeightAfterRotation)
                m_reportDocumentPDF.Preferences.Printing.PaperOrientation = Infragistics.Documents.Report.Preferences.Printing.PaperOrientation.Landscape Or Infragistics.Documents.Report.Preferences.Printing.PaperOrientation.OrientationFromPreview
            Else
                mySection.PageSize = New PageSize(intHeightAfterRotation, intWidthAfterRotation)
                m_reportDocumentPDF.Preferences.Printing.PaperOrientation = Infragistics.Documents.Report.Preferences.Printing.PaperOrientation.Portrait Or Infragistics.Documents.Report.Preferences.Printing.PaperOrientation.OrientationFromPreview
            End If
        End Sub


        ''' <summary>
        ''' With False nothing is cleared, leaving the report and section available for more output.
        ''' </summary>
        Public Overridable Sub FinalizePDFExport(ByVal allSectionsComplete As Boolean)
            If allSectionsComplete Then
                m_reportDocumentPDF = Nothing
                m_docSectionPDF = Nothing
            End If
        End Sub

        Protected Overridable Sub ExportToPDF_AddPageNumbering(ByVal mySection As Section.ISection)

            ' add page numbering
            Dim myPageNumbering As Infragistics.Documents.Report.Section.PageNumbering
            myPageNumbering = mySection.PageNumbering
            ' Uses the same 7.5 point regular report font as the header.
            myPageNumbering.Style = Display.FontManager.ApplyStandardReportFont(7.5F, System.Drawing.FontStyle.Regular)
            ' The stamp is taken once, so every page shows the same export date and time; [Page #]
            ' and [TotalPages] are placeholders filled in by the report engine.
            Dim currentDateTime As Date = Date.Now
            Dim formattedDateStamp As String = currentDateTime.ToLongDateString & " " & currentDateTime.ToShortTimeString
            myPageNumbering.Template = formattedDateStamp & " - Page [Page #] of [TotalPages]"
            myPageNumbering.SkipFirst = False
            myPageNumbering.Alignment.Horizontal = Infragistics.Documents.Report.Alignment.Right
            myPageNumbering.Alignment.Vertical = Infragistics.Documents.Report.Alignment.Bottom
            myPageNumbering.OffsetY = -18
        End Sub

        Protected Overridable Sub ExportToPDF_AddHeader(ByVal mySection As Section.ISection)

            ' add a header
            Dim header As Infragistics.Documents.Report.Section.ISectionHeader = mySection.AddHeader()
            ' The header has a fixed height of 25 and is repeated on every page of the section.
            header.Height = 25
            header.Repeat = True
            Dim myText As Infragistics.Documents.Report.Text.IText = header.AddText(0, 0)
            myText.Style = Display.FontManager.ApplyStandardReportFont(7.5F, System.Drawing.FontStyle.Regular)
            myText.Alignment = New Infragistics.Documents.Report.TextAlignment(
                Infragistics.Documents.Report.Alignment.Left,
                Infragistics.Documents.Report.Alignment.Top
                )
            ' Two lines: the report caption followed by " Report (Unclassified)", then the
            ' application's product name with only its major.minor version, e.g. version 3.2.1
            ' shows as 3.2.
            myText.AddContent(m_reportCaption & " Report (Unclassified)")
            myText.AddContent(vbCrLf)
            myText.AddContent(My.Application.Info.ProductName & " - Version " & _
                My.Application.Info.Version.Major.ToString & "." & _
                My.Application.Info.Version.Minor.ToString)
        End Sub

        ''' <summary>
        ''' Items write to this in DoTabTextExport; only subclasses can assign it, and it must be
        ''' set before those calls.
        ''' </summary>
        Private m_binaryWriter As System.IO.StreamWriter
        Public Property TextFileWriter() As System.IO.StreamWriter
            Get
                Return m_binaryWriter
            End Get
            Protected Set(ByVal value As System.IO.StreamWriter)
                m_binaryWriter = value
            End Set
        End Property

    End Class

    Public Class PDFStandardBorders

        Public BorderCell As Infragistics.Documents.Report.Borders
        Public BorderFullPaddingCell As Infragistics.Documents.Report.Borders
        Public BorderUpperPaddingCell As Infragistics.Documents.Report.Borders
        Public BorderMiddlePaddingCell As Infragistics.Documents.Report.Borders
        Public BorderLowerPaddingCell As Infragistics.Documents.Report.Borders

        Private m_penEmpty As Infragistics.Documents.Graphics.Pen
        Private m_penGray As Infragistics.Documents.Graphics.Pen

        Public Sub New()
            m_penEmpty = New Infragistics.Documents.Graphics.Pen(New Infragistics.Documents.Graphics.Color(0, 0, 0, 0), 1.0F)
            m_penGray = New Infragistics.Documents.Graphics.Pen(New Infragistics.Documents.Graphics.Color(System.Drawing.Color.LightGray), 1.0F)

            ' BorderCell uses the gray pen on all four sides. Every padding variant keeps the
            ' second side gray and gives the first side m_penEmpty. Full is gray on the other
            ' three sides, Upper on the second and third, Lower on the second and fourth, and
            ' Middle on the second only.
            BorderCell = New Infragistics.Documents.Report.Borders(m_penGray, m_penGray, m_penGray, m_penGray)
            BorderMiddlePaddingCell = New Infragistics.Documents.Report.Borders(m_penEmpty, m_penGray, m_penEmpty, m_penEmpty)
            BorderFullPaddingCell = New Infragistics.Documents.Report.Borders(m_penEmpty, m_penGray, m_penGray, m_penGray)
            BorderUpperPaddingCell = New Infragistics.Documents.Report.Borders(m_penEmpty, m_penGray, m_penGray, m_penEmpty)
            BorderLowerPaddingCell = New Infragistics.Documents.Report.Borders(m_penEmpty, m_penGray, m_penEmpty, m_penGray)
        End Sub


        Public ReadOnly Property PenGray As Infragistics.Documents.Graphics.Pen
            Get
                Return m_penGray
            End Get
        End Property

        Public ReadOnly Property PenEmpty As Infragistics.Documents.Graphics.Pen
            Get
                Return m_penEmpty
            End Get
        End Property

    End Class
End Namespace
