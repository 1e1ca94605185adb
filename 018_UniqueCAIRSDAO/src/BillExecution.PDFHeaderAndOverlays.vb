' Builds the page furniture of an exported bill: the repeating header, billing address block, band
' overlays and the per-element overlays (text, lines, images, barcodes, bill summary, account
' status and subscriber name). Overlay rows from the BillOverlay schema are turned into
' OverlayRecord values and dispatched by element type in PerformOverlay, which draws through an
' OverlayHelperBase onto a header, site or canvas. The bill values come from m_helpBillRecord and
' m_billWithBalance. When m_isOverlayPreview is set, fixed literal values replace every database
' lookup, so a layout can be rendered without a bill. Account status, overdue text and subscriber
' name are cached in fields after their first non-empty lookup.
Imports Infragistics.Documents.Report
Imports Infragistics.Documents.Report.Document
Imports Infragistics.Documents.Report.Text

Imports System.Drawing
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Supervision
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.Core
Imports Unique.CAIRS.Common.Helpers.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore

Partial Class BillExecution
    Inherits DAOBase

    Partial Friend Class BillExportManager
        Inherits UniqueExportBase

        ''' <summary>
        ''' Sums one cost column of one table for the current billed history, optionally narrowed by
        ''' a caller-supplied search group that is ANDed in. Column and table names are appended as
        ''' raw SQL text, so callers must pass real identifiers.
        ''' </summary>
        Public Function GetTotalCostForTable(ByVal tableName As String, ByVal fnCost As String, ByVal fnBillHistGuid As String, ByVal addAdditionalSearch As Boolean, Optional ByVal [group] As Search.Group = Nothing) As Decimal

            Dim daoCmd As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)

            Dim cmdBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoCmd)
            ' Produces "SELECT SUM(<fnCost>) FROM <tableName>"; the WHERE clause is added from the
            ' search group below.
            cmdBuilder.AddRawSQLText("SELECT SUM(")
            cmdBuilder.AddRawSQLText(fnCost)
            cmdBuilder.AddRawSQLText(") FROM ")
            cmdBuilder.AddRawSQLText(tableName)


            ' The outer group uses AND, so the extra group and the billed-history match must both
            ' hold for a row to be summed.
            Dim searchGroup As Search.Group = New Search.Group(SearchOperator.AND)

            ' The extra group is only used when the flag is set and a group was actually passed;
            ' either condition alone adds nothing.
            If addAdditionalSearch Then
                If Not (IsNothing([group])) Then
                    searchGroup.AddGroupToSearch([group])
                End If
            End If
            ' Always restricts the sum to the bill held in m_helpBillRecord, so that record must
            ' be loaded before this call.
            searchGroup.AddItemToSearch(New Item(fnBillHistGuid, "=", Me.m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))

            cmdBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)

            Dim dtSet As DataTable = daoCmd.FillDataTable(cmdBuilder.BuildDbCommand(True), tableName, False, False)

            ' The aggregate returns a single row with a single cell. SQL SUM yields NULL when no
            ' row matches, and TryDecimal is given 0D as its fallback for such a value.
            Dim cost As Decimal = ConvHelper.TryDecimal(dtSet.Rows(0)(0), 0D)

            Return cost
        End Function

        ' create the canvas for the text display and draw on it
        Protected Friend Sub ExportToReportObject_DoExport_AddBillingAddress(ByVal mySite As ISite,
                                                                     ByVal drAddress As DataRow,
                                                                     ByVal schAddress As Schema.Address)
            ' A missing address row leaves the page without an address block rather than failing.
            If Not (drAddress Is Nothing) Then
                Dim helpOverlay As OverlayRecord = GetBillingAddressOverlay()

                Dim myText As IText = mySite.AddText(helpOverlay.LeftPosition, helpOverlay.TopPosition)
                ' The bold 9.5 standard font is the default. It is replaced below only when the
                ' overlay names a font.
                myText.Style = FontManager.ApplyStandardReportFont(9.5, FontStyle.Bold)

                ' A non-null FontName is taken as the signal that FontSize and FontStyle are set
                ' as well, since their .Value is read directly.
                If Not (helpOverlay.FontName Is Nothing) Then
                    ApplyCustomFont(myText, helpOverlay.FontName, helpOverlay.FontSize.Value, helpOverlay.FontStyle.Value)
                End If

                AddAddressToText(myText, drAddress, schAddress)
            End If
        End Sub

        ''' <summary>
        ''' Draws the first-section overlay rows onto the given site, using the same per-row
        ''' dispatch as the header.
        ''' </summary>
        Protected Friend Sub ExportToReportObject_DoExport_AddBandOverlay(ByVal mySite As Infragistics.Documents.Report.ISite)
            Dim dtOverlays As DataTable = GetFirstSectionOverlays()
            PerformOverlay(dtOverlays, New OverlayRecord.SiteOverlayHelper(mySite))
        End Sub

        ''' <summary>
        ''' Maps an overlay's PageRange setting to 1-based start and end pages for a document of
        ''' pageCount pages. For example, with 5 pages, OnAllPagesExceptFirstAndLast gives 2 to 4,
        ''' OnAllPagesExceptFirst gives 2 to 5, and OnLastPage gives 5 to 5.
        ''' </summary>
        Private Function ExportToReportObject_DoExport_AddPageOverlay_GetPageRange(ByVal helpOverlay As OverlayRecord, ByVal pageCount As Integer) As PageRange
            Dim retRange As PageRange

            Select Case helpOverlay.PageRange
                Case Schema.BillOverlay.PageRange.OnAllPagesExceptFirstAndLast
                    ' With one page or none there is no page besides the first, so the range is
                    ' returned with its fields left unassigned.
                    If pageCount <= 1 Then
                        Return retRange
                    End If
                    retRange.StartPage = 2
                    retRange.EndPage = pageCount - 1
                Case Schema.BillOverlay.PageRange.OnAllPagesExceptFirst
                    ' Same single-page guard as above, since skipping the first page leaves
                    ' nothing when there is only one.
                    If pageCount <= 1 Then
                        Return retRange
                    End If
                    retRange.StartPage = 2
                    retRange.EndPage = pageCount
                Case Schema.BillOverlay.PageRange.OnAllPages
                    retRange.StartPage = 1
                    retRange.EndPage = pageCount
                Case Schema.BillOverlay.PageRange.OnFirstPage
                    retRange.StartPage = 1
                    retRange.EndPage = 1
                Case Schema.BillOverlay.PageRange.OnLastPage
                    retRange.StartPage = pageCount
                    retRange.EndPage = pageCount
            End Select

            ' A PageRange value not matched by any case also returns the range unassigned.
            Return retRange
        End Function

        ''' <summary>
        ''' Builds a header that repeats on every page. Overlay elements are drawn first, then the
        ''' bill summary text is placed in the right half of the printable width.
        ''' </summary>
        Protected Overloads Overrides Sub ExportToPDF_AddHeader(ByVal mySection As Infragistics.Documents.Report.Section.ISection)
            Dim head As Infragistics.Documents.Report.Section.ISectionHeader = mySection.AddHeader()
            head.Height = 70
            head.Repeat = True

            Dim dtOverlays As DataTable = GetHeaderOverlays()
            Dim richText As RichTextExportObject = New RichTextExportObject("", "")

            ' The overlays are drawn before the summary text, so the summary is added after any
            ' header overlay elements.
            PerformOverlay(dtOverlays, New OverlayRecord.HeaderOverlayHelper(head))

            ' Printable width is the page width minus both margins. For example, a 612-point page
            ' with 36-point margins gives 540, so the text starts at x 270 and is 270 wide.
            Dim lineLen As Single = mySection.PageSize.Width - mySection.PageMargins.Left - mySection.PageMargins.Right
            Dim myText As IText = head.AddText(lineLen / 2, 0)
            myText.Style = FontManager.ApplyStandardReportFont(7.5, FontStyle.Regular)
            myText.Alignment = New Infragistics.Documents.Report.TextAlignment(2, 4)
            myText.Width = New Infragistics.Documents.Report.FixedWidth(lineLen / 2)
            AddBillSummaryInfo(myText)

        End Sub

        ''' <summary>
        ''' Adds a bold line describing the account's pending status change, if one exists. It reads
        ''' the pending-status view for the bill's billing account, ordered by the requested date.
        ''' </summary>
        Private Sub ExportToPDF_AddHeader_AddPendingStatusChangeText(myText As IText)
            Dim sch As New AccountsPendingStatusChange
            Dim dt As DataTable = Me.m_daoBaseClass.DoSelectWithoutDisplay(sch.ViewName, New Item(sch.Fn(Schema.BillingAccount.Fields.GUID), "=", Me.m_helpBillRecord.Values.BillingAccountGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None), True, " ORDER BY " & sch.FnAdditional(AccountsPendingStatusChange.AdditionalFields.Pending_Date_Requested), 1, "*", Nothing, False)

            ' With no pending change row, nothing is written.
            If Not ADOMod.IsDataTableWithRows(dt) Then Return

            ' Only the first row is used. ORDER BY without a direction is ascending, so this is
            ' the pending change with the earliest requested date.
            With dt.Rows(0)
                Dim pendingStatus As Schema.BillingAccount.Status = .Item(sch.FnAdditional(AccountsPendingStatusChange.AdditionalFields.Pending_Status))
                Dim pendingStatusDate As Date = .Item(sch.FnAdditional(AccountsPendingStatusChange.AdditionalFields.Pending_Date_Requested))
                Dim pendingDescription As String

                Select Case pendingStatus
                    ' Closed and NotStarted both describe a pending reopen, so they share one
                    ' label.
                    Case Schema.BillingAccount.Status.Closed, Schema.BillingAccount.Status.NotStarted
                        pendingDescription = "Reopen date: "
                    Case Schema.BillingAccount.Status.Frozen
                        pendingDescription = "Suspend date: "
                    Case Schema.BillingAccount.Status.Rotation
                        pendingDescription = "Rotation date: "
                    Case Else
                        ' Any other status falls back to the enum member name. For example, a
                        ' status named Active would read "Active date: ".
                        pendingDescription = pendingStatus.ToString + " date: "
                End Select

                AddRichTextLine(myText, "<b>" & pendingDescription & "</b>" & pendingStatusDate.ToShortDateString())
            End With
        End Sub

        ''' <summary>
        ''' Writes the billing period, billing date, account number, organization and balance lines
        ''' into the header or overlay text. In preview mode fixed literal lines are written and no
        ''' database values are read.
        ''' </summary>
        Private Sub AddBillSummaryInfo(ByVal myText As IText)
            If m_isOverlayPreview Then
                AddTextLine(myText, "Billing period  8/1/2009 to 8/31/2009")
                AddTextLine(myText, "Billing date  9/1/2009")
                AddRichTextLine(myText, "<b>Account Number</b>    12345678903456")
                AddRichTextLine(myText, "<b>Organization</b>    " & Me.m_orgsForAccount)
                AddRichTextLine(myText, "<b>Amount Due    " & 16910.07 & "</b>")
                AddRichTextLine(myText, "<b>Due Date      " & Now().ToShortDateString & "</b>")
                myText.AddContent(vbCrLf)
            Else
                AddTextLine(myText, "Billing period  " & m_billWithBalance.BillingPeriod)
                AddTextLine(myText, "Billing date  " & m_billWithBalance.BilledDate.ToShortDateString)
                AddRichTextLine(myText, "<b>Account Number</b>    " & Me.m_helpBillRecord.Values.AccountNumber)
                ' The organization line is omitted when the account has no organizations.
                If Me.m_orgsForAccount <> String.Empty Then
                    AddRichTextLine(myText, "<b>Organization</b>    " & Me.m_orgsForAccount)
                End If
                Dim totalBal As Decimal = Me.ReturnTotalBalance()
                ' Contract accounts show an amount due and due date. Other accounts show a total
                ' whose wording and sign depend on a system setting.
                If (Me.m_helpBillRecord.Values.AccountType = Schema.BillingAccount.Account_Type.Contract) Then
                    ' A credit balance is shown as zero due. For example, -40.00 becomes $0.00,
                    ' while 125.50 stays $125.50.
                    If (totalBal <= 0) Then totalBal = 0
                    ' The fourth FormatCurrency argument turns off parentheses, so negative values
                    ' would show with a minus sign.
                    AddRichTextLine(myText, "<b>Amount Due    " & FormatCurrency(totalBal, , , TriState.False) & "</b>")
                    AddRichTextLine(myText, "<b>Due Date      " & m_billWithBalance.DueDate.ToShortDateString & "</b>")
                Else
                    Dim showBillbalance As Boolean

                    ' The setting is read on every call, so a change takes effect on the next
                    ' export without a restart.
                    Using sh As New Setting.System.LoadValueByName
                        showBillbalance = sh.GetValueAsBoolean("Reset Official Bill Balance Every Bill", False)
                    End Using

                    If showBillbalance Then
                        AddRichTextLine(myText, "<b>Total Amount " & FormatCurrency(totalBal, , , TriState.False) & "</b>")
                    Else
                        ' Without the reset setting the balance is shown negated as funding. For
                        ' example, a balance of -250 prints as Total Funding $250.00.
                        AddRichTextLine(myText, "<b>Total Funding " & FormatCurrency(totalBal * -1, , , TriState.False) & "</b>")
                    End If
                End If
                myText.AddContent(vbCrLf)
                ' The pending status line is only added for real bills, after a blank line that
                ' separates it from the balance block.
                ExportToPDF_AddHeader_AddPendingStatusChangeText(myText)
            End If

        End Sub

        ''' <summary>
        ''' Decodes the stored image bytes and draws the image at the canvas origin. Its size is
        ''' converted from pixels to points so the drawn size follows the bitmap's dimensions.
        ''' </summary>
        Private Sub DoOverlayImage(ByVal myCanvas As Infragistics.Documents.Report.ICanvas,
                                   ByVal objImage As Object)

            Dim myImage As System.Drawing.Image = Utilities.ImageConverter.ImageFromByteArray(CType(objImage, Byte()))
            CType(myCanvas, Infragistics.Documents.Graphics.IGraphics).DrawImage(New Infragistics.Documents.Graphics.Image(myImage), 0, 0,
                                                                                 PixelsToPoints(myImage.Width), PixelsToPoints(myImage.Height), New Infragistics.Documents.Graphics.Color(Color.Black))
        End Sub

        ''' <summary>
        ''' Scales pixels by 72/100 using floating division. For example, 150 pixels gives 108
        ''' points and 1 pixel gives 0.72.
        ''' </summary>
        Private Function PixelsToPoints(ByVal pixels As Integer) As Single
            Return (pixels * 72) / 100
        End Function

        ''' <summary>
        ''' A line overlay is drawn as a black filled rectangle from the canvas origin. LineLength
        ''' is its width and LineThickness its height, and each defaults to 1 when unset, so a
        ''' length of 200 with no thickness gives a 200 by 1 bar.
        ''' </summary>
        Private Sub DoOverlayLine(ByVal myLine As Infragistics.Documents.Report.ICanvas,
                                  ByVal helpOverlay As OverlayRecord)

            CType(myLine, Infragistics.Documents.Graphics.IGraphics).Pen = New Infragistics.Documents.Graphics.Pen(Pens.Black)
            CType(myLine, Infragistics.Documents.Graphics.IGraphics).Brush = Infragistics.Documents.Graphics.Brushes.Black
            CType(myLine, Infragistics.Documents.Graphics.IGraphics).FillRectangle(0, 0,
                                                                                   helpOverlay.LineLength.GetValueOrDefault(1), helpOverlay.LineThickness.GetValueOrDefault(1))

        End Sub

        ''' <summary>
        ''' Forwards to the parameterized export overload, passing Nothing as its argument.
        ''' </summary>
        Public Overloads Function ExportToPDFBytes() As Byte()
            Return Me.ExportToPDFBytes(Nothing)
        End Function


        ''' <summary>
        ''' Forwards to the parameterized XPS export overload, passing Nothing as its argument.
        ''' </summary>
        Public Overloads Function ExportToXPSBytes() As Byte()
            Return Me.ExportToXPSBytes(Nothing)
        End Function


#Region " Overlay functionality"

        ''' <summary>
        ''' Applies every overlay row in the table through the same helper. A null or empty table
        ''' draws nothing.
        ''' </summary>
        Friend Sub PerformOverlay(ByVal dtOverlay As DataTable,
                                  ByVal objOverlay As OverlayRecord.OverlayHelperBase)
            If Not ADOMod.IsDataTableWithRows(dtOverlay) Then Return
            ' One schema instance is shared by all rows and supplies their column names.
            Dim schOverlay As New Schema.BillOverlay

            For Each drOverlay As DataRow In dtOverlay.Rows
                PerformOverlay(drOverlay, objOverlay, schOverlay)
            Next
        End Sub

        ''' <summary>
        ''' Builds a single, detached BillOverlay row from the values held in m_modelState, so an
        ''' overlay being edited can be drawn like a stored one. The column layout comes from the
        ''' table returned by a BillOverlay.LIST request.
        ''' </summary>
        Private Function currentOverlayRow() As DataRow
            Dim sch As New Schema.BillOverlay
            Dim fnGUID As String = sch.Fn(Schema.BillOverlay.Fields.GUID)
            Dim fnName As String = sch.Fn(Schema.BillOverlay.Fields.Overlay_Name)
            Dim fnLeft As String = sch.Fn(Schema.BillOverlay.Fields.Left_Position)
            Dim fnTop As String = sch.Fn(Schema.BillOverlay.Fields.Top_Position)
            Dim fnRight As String = sch.Fn(Schema.BillOverlay.Fields.RightPosition)
            Dim fnBottom As String = sch.Fn(Schema.BillOverlay.Fields.BottomPosition)
            Dim fnWidth As String = sch.Fn(Schema.BillOverlay.Fields.Line_Length)
            Dim fnHeight As String = sch.Fn(Schema.BillOverlay.Fields.Line_Thickness)
            Dim fnText As String = sch.Fn(Schema.BillOverlay.Fields.Text)
            Dim fnType As String = sch.Fn(Schema.BillOverlay.Fields.Element_Type)
            Dim fnData As String = sch.Fn(Schema.BillOverlay.Fields.Image_Binary_Data)

            Dim mdState As New Utilities.ModelState("BillOverlay.LIST")
            ' The list request is made with an empty GUID, and only the shape of the returned
            ' table is used.
            mdState.HashTable("GUID") = Guid.Empty
            DAOEntry.ProcessRequest(mdState, Me.m_daoBaseClass.UserPrivileges)
            Dim dtOverlay As DataTable = CType(mdState.HashTable("DataSet"), DataSet).Tables(0)
            ' NewRow creates a row with the table's columns without adding it to the table.
            Dim drOverlay As DataRow = dtOverlay.NewRow()

            drOverlay(fnGUID) = New Guid(Me.m_modelState.HashTable("BillOverlayGUID").ToString)
            drOverlay(fnName) = CType(Me.m_modelState.HashTable(fnName).ToString, String)
            drOverlay(fnLeft) = CType(Me.m_modelState.HashTable(fnLeft), Integer)
            drOverlay(fnTop) = CType(Me.m_modelState.HashTable(fnTop), Integer)
            ' DBNull position and size values become 0 rather than DBNull, so later numeric reads
            ' of these columns get a number.
            If Not Me.m_modelState.HashTable(fnRight) Is DBNull.Value Then
                drOverlay(fnRight) = CType(Me.m_modelState.HashTable(fnRight), Double)
            Else
                drOverlay(fnRight) = 0
            End If
            If Not Me.m_modelState.HashTable(fnBottom) Is DBNull.Value Then
                drOverlay(fnBottom) = CType(Me.m_modelState.HashTable(fnBottom), Double)
            Else
                drOverlay(fnBottom) = 0
            End If
            If Not Me.m_modelState.HashTable(fnWidth) Is DBNull.Value Then
                drOverlay(fnWidth) = CType(Me.m_modelState.HashTable(fnWidth), Double)
            Else
                drOverlay(fnWidth) = 0
            End If
            If Not Me.m_modelState.HashTable(fnHeight) Is DBNull.Value Then
                drOverlay(fnHeight) = CType(Me.m_modelState.HashTable(fnHeight), Double)
            Else
                drOverlay(fnHeight) = 0
            End If
            drOverlay(fnText) = Me.m_modelState.HashTable(fnText).ToString
            drOverlay(fnType) = Me.m_modelState.HashTable(fnType).ToString
            ' When no image bytes are present, the column keeps the value NewRow gave it. The
            ' Image branch of PerformOverlay stops when that value is DBNull.
            If Not Me.m_modelState.HashTable(fnData) Is DBNull.Value Then
                drOverlay(fnData) = CType(Me.m_modelState.HashTable(fnData), Byte())
            End If
            Return drOverlay
        End Function

        ''' <summary>
        ''' Process this overlay record.  Note in certain times we're using a row from the schema (BillOverlay) and
        ''' in others we're using a row from the table BillOverlay. 
        ''' </summary>
        Friend Sub PerformOverlay(ByVal drOverlay As DataRow,
                                  ByVal objOverlay As OverlayRecord.OverlayHelperBase,
                                  ByVal schOverlay As Schema.BillOverlay)
            ' Elements outside their inclusion date window are skipped before any drawing object
            ' is created.
            If Not Me.IsIncludeElement(drOverlay) Then Return
            Dim helpOverlay As New OverlayRecord(drOverlay, schOverlay)

            Select Case helpOverlay.ElementType
                Case Schema.BillOverlay.ElementType.Text
                    Dim myText As Infragistics.Documents.Report.Text.IText
                    ' Plain text elements draw the overlay's own stored text, because isSetText is
                    ' True and no text is passed.
                    DoStandardText(objOverlay, myText, drOverlay, helpOverlay, True)
                Case Schema.BillOverlay.ElementType.Line
                    Dim myLine As Infragistics.Documents.Report.ICanvas = objOverlay.AddCanvas(helpOverlay)
                    DoOverlayLine(myLine, helpOverlay)
                Case Schema.BillOverlay.ElementType.Image
                    Dim objImage As Object = helpOverlay.ImageBinary
                    ' An image element without stored bytes is skipped, so no empty canvas is
                    ' added.
                    If objImage Is DBNull.Value Then
                        Return
                    End If

                    Dim myImage As Infragistics.Documents.Report.ICanvas = objOverlay.AddCanvas(helpOverlay)
                    DoOverlayImage(myImage, objImage)
                Case Schema.BillOverlay.ElementType.BarCode
                    Dim barCode As String = Me.AccountNumberForBill
                    ' An empty account number occurs for a pending bill with no bill record, and
                    ' no barcode is drawn then.
                    If barCode = String.Empty Then Return

                    Dim myCanvas As Infragistics.Documents.Report.ICanvas = objOverlay.AddCanvas(helpOverlay)
                    Dim helpDraw As New BarCodeHelper()
                    helpDraw.BarCode = barCode
                    helpDraw.ShowFooter = True
                    helpDraw.RenderBarCode(myCanvas)
                Case Schema.BillOverlay.ElementType.StandardBillInfo
                    ' Outside preview, the summary needs the bill record, so the element is
                    ' skipped when there is none. In preview, literal values are used instead.
                    If Not (Me.m_isOverlayPreview) AndAlso Me.m_helpBillRecord Is Nothing Then Return
                    Dim myText As Infragistics.Documents.Report.Text.IText
                    ' myText is passed ByRef, so the text object created inside is returned here
                    ' and then filled with the summary lines.
                    DoStandardText(objOverlay, myText, drOverlay, helpOverlay)
                    AddBillSummaryInfo(myText)
                Case Schema.BillOverlay.ElementType.AccountOverdue
                    ' The overdue wording contains <b> tags, which render as bold because
                    ' DoStandardText adds it as rich content.
                    DoStandardText(objOverlay, Nothing, drOverlay, helpOverlay, True, Me.AccountOverdueStatus)
                Case Schema.BillOverlay.ElementType.AccountClosed
                    ' The closed notice uses the overlay's own text, but only when the account is
                    ' closed or in preview.
                    DoAccountClosedText(objOverlay, Nothing, drOverlay, helpOverlay)
                Case Schema.BillOverlay.ElementType.SubscriberName
                    DoStandardText(objOverlay, Nothing, drOverlay, helpOverlay, True, Me.SubscriberName)
            End Select
        End Sub

        ''' <summary>
        ''' Creates a text element at the overlay's position through the helper and applies the
        ''' standard font and then any custom font from the row. It can also add content. The
        ''' created text is handed back through the ByRef myText parameter.
        ''' </summary>
        Private Sub DoStandardText(ByVal objOverlay As OverlayRecord.OverlayHelperBase,
                                   ByRef myText As Infragistics.Documents.Report.Text.IText,
                                   ByVal drOverlay As DataRow,
                                   ByVal helpOverlay As OverlayRecord,
                                   Optional ByVal isSetText As Boolean = False,
                                   Optional ByVal text As String = Nothing)

            myText = objOverlay.AddText(helpOverlay)
            myText.Style = FontManager.ApplyStandardReportFont(9.5, FontStyle.Regular)
            ApplyCustomFont(myText, drOverlay)

            If isSetText Then
                ' Without explicit text, the overlay's stored text is used. Empty text leaves the
                ' element without content.
                If Nothing Is text Then text = helpOverlay.Text
                If (Not text Is Nothing) AndAlso (Not text = String.Empty) Then myText.AddRichContent(ApplyHTMLFormatting(text))
            End If
        End Sub

        ''' <summary>
        ''' Converts CRLF line breaks to &lt;BR&gt; so multi-line overlay text keeps its lines when
        ''' added as rich content. For example, "A" &amp; vbCrLf &amp; "B" becomes "A&lt;BR&gt;B".
        ''' </summary>
        Private Function ApplyHTMLFormatting(ByVal str As String) As String
            Dim ret As String = str.Replace(vbCrLf, "<BR>")
            Return ret
        End Function

        Private Sub DoAccountClosedText(ByVal objOverlay As OverlayRecord.OverlayHelperBase,
                                   ByVal myText As Infragistics.Documents.Report.Text.IText,
                                   ByVal drOverlay As DataRow,
                                   ByVal helpOverlay As OverlayRecord)
            Dim isClosed As Boolean

            ' In preview the closed notice is always shown. Otherwise it is shown only when a
            ' status was found and it equals Closed, and an unknown status counts as not closed.
            If Not Me.m_isOverlayPreview Then
                Dim status As Schema.BillingAccount.Status? = Me.AccountStatus
                If status.HasValue Then
                    status = Me.AccountStatus
                    isClosed = CType(status, Schema.BillingAccount.Status?) = Schema.BillingAccount.Status.Closed
                Else
                    isClosed = False
                End If
            Else
                isClosed = True
            End If

            If isClosed Then
                DoStandardText(objOverlay, myText, drOverlay, helpOverlay, True)
            End If
        End Sub
        ''' <summary>
        ''' Determine if this element should be included, depending upon the effective start and end dates.
        ''' </summary>
        Private Function IsIncludeElement(ByVal drOverlay As DataRow) As Boolean
            ' Preview shows every element regardless of its dates.
            If Me.m_isOverlayPreview Then Return True

            Dim sch As New Schema.BillOverlay
            Dim dtNow As Date = Date.Now
            ' A missing start date means no lower bound and a missing end date means no upper
            ' bound, so an element with neither date is always included.
            Dim dtStart As Date = Date.MinValue
            Dim dtEnd As Date = Date.MaxValue

            If Not TypeOf (drOverlay(sch.Fn(Schema.BillOverlay.Fields.Element_Inclusion_Start_Date))) Is DBNull Then
                dtStart = CType(drOverlay(sch.Fn(Schema.BillOverlay.Fields.Element_Inclusion_Start_Date)), Date)
            End If
            If Not TypeOf (drOverlay(sch.Fn(Schema.BillOverlay.Fields.Element_Inclusion_End_Date))) Is DBNull Then
                dtEnd = CType(drOverlay(sch.Fn(Schema.BillOverlay.Fields.Element_Inclusion_End_Date)), Date)
            End If

            ' Both bounds are inclusive and are compared with the current date and time. If the
            ' end value has a midnight time part, any later moment that day falls outside the
            ' window.
            If dtStart <= dtNow AndAlso dtNow <= dtEnd Then
                Return True
            Else
                Return False
            End If
        End Function

        Private Sub ApplyCustomFont(ByRef myText As Infragistics.Documents.Report.Text.IText,
                                    ByVal drOverlay As DataRow)
            Dim sch As New Schema.BillOverlay
            ' Only a non-null font name triggers the custom font. Size and style are then read
            ' directly, so both columns must hold values in that case.
            If Not TypeOf (drOverlay(sch.Fn(Schema.BillOverlay.Fields.Font_Name))) Is DBNull Then
                ApplyCustomFont(myText, CType(drOverlay(sch.Fn(Schema.BillOverlay.Fields.Font_Name)), String),
                                CType(drOverlay(sch.Fn(Schema.BillOverlay.Fields.Font_Size)), Single),
                                CType(drOverlay(sch.Fn(Schema.BillOverlay.Fields.Font_Style)), FontStyle))
            End If
        End Sub

        Private Sub ApplyCustomFont(ByRef myText As Infragistics.Documents.Report.Text.IText,
                       ByVal fontName As String,
                       ByVal fontSize As Single,
                       ByVal customFontStyle As FontStyle)
            ' The standard style is applied first, and only its font is then replaced. Style
            ' settings other than the font therefore come from the standard report style.
            myText.Style = FontManager.ApplyStandardReportFont(9.5, FontStyle.Regular)
            myText.Style.Font = New Infragistics.Documents.Graphics.Font(New System.Drawing.Font(fontName, fontSize, customFontStyle))
        End Sub

        Protected Overridable ReadOnly Property AccountNumberForBill As String
            Get
                ' Preview returns a fixed number so the barcode and summary can be drawn. Outside
                ' preview, an empty string tells callers there is no bill record.
                If Me.m_isOverlayPreview Then
                    Return "12345678903456"
                Else
                    'could be a preview of a pending bill
                    If Me.m_helpBillRecord Is Nothing Then
                        Return String.Empty
                    Else
                        Return Me.m_helpBillRecord.Values.AccountNumber
                    End If
                End If
            End Get
        End Property

        Protected Overridable ReadOnly Property SubscriberName As String
            Get
                ' The cached name is reused once it is non-empty. An empty result, such as when no
                ' subscriber row is found, is looked up again on the next read.
                If m_SubscriberName = String.Empty Then
                    If Me.m_isOverlayPreview Then
                        m_SubscriberName = "John Smith"
                    Else
                        If Me.m_helpBillRecord Is Nothing Then Return String.Empty
                        Dim sch As New SubscriberBillingAccountView
                        Dim dt As DataTable = GetSubscriberByBillingAccountGUID()
                        If ADOMod.IsDataTableWithRows(dt) Then
                            Dim first As String = IsItDBNull.GetString(dt.Rows(0)(sch.Fn(SubscriberBillingAccountView.Fields.First_Name)), False)
                            Dim last As String = IsItDBNull.GetString(dt.Rows(0)(sch.Fn(SubscriberBillingAccountView.Fields.Last_Name)), False)
                            ' The first name is trimmed and joined to the last name with a space,
                            ' and the result is trimmed again. So "  Ana " and "Diaz" give "Ana
                            ' Diaz", and an empty first name leaves just the last name.
                            m_SubscriberName = first.Trim & " " & last
                            m_SubscriberName = m_SubscriberName.Trim
                        End If
                    End If
                End If
                Return m_SubscriberName
            End Get
        End Property

        ''' <summary>
        ''' Reads the subscriber view rows for the bill's billing account. Callers must ensure
        ''' m_helpBillRecord is set first.
        ''' </summary>
        Private Function GetSubscriberByBillingAccountGUID() As DataTable
            Dim sch As New Schema.View.SubscriberBillingAccountView
            Dim dt As DataTable = Me.m_daoBaseClass.DoSelectWithoutDisplay(sch.ViewName, New Item(sch.Fn(Schema.View.SubscriberBillingAccountView.Fields.BillingAccountGUID), "=", Me.m_helpBillRecord.Values.BillingAccountGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None), True, Nothing, 0, "*", Nothing, False)
            Return dt
        End Function

        Protected Overridable ReadOnly Property AccountOverdueStatus As String
            Get
                ' The status sentence is cached once it is non-empty. Like SubscriberName, it is
                ' rebuilt while it stays empty.
                If m_AccountOverdueStatus = String.Empty Then
                    If Me.m_isOverlayPreview Then
                        m_AccountOverdueStatus = "Account is <b>Overdue</b> by 30 day(s)."
                    Else
                        If Me.m_helpBillRecord Is Nothing Then Return String.Empty
                        Dim sch As New Schema.View.AccountBalanceUnofficialComplete
                        Dim dt As DataTable = GetAccountBalanceCompleteDataTable()
                        If ADOMod.IsDataTableWithRows(dt) Then
                            ' The sentence begins with the view's current status in bold. For
                            ' example, a status "Overdue" that is 12 days past due gives "Account
                            ' is <b>Overdue</b> by 12 day(s)."
                            m_AccountOverdueStatus = "Account is <b>" & CType(dt.Rows(0)(sch.FnAdditional(Schema.View.AccountBalanceUnofficialComplete.AdditionalFields.Current_Status)), String) & "</b>"
                            ' An Account_Standing byte of 1 is the only value that adds the
                            ' days-past-due clause. Any other value ends the sentence right after
                            ' the status.
                            Dim isOverdue As Boolean = CType(dt.Rows(0)(sch.FnStanding(Schema.View.AccountBalanceWithStanding.AdditionalFields.Account_Standing)), Byte) = 1
                            If isOverdue Then
                                Dim dayBehind As Integer = CType(dt.Rows(0)(sch.Fn(Schema.View.AccountDaysPastDue.Fields.Days_Past_Due)), Integer)
                                m_AccountOverdueStatus &= " by " & CType(dayBehind, String) & " day(s)"
                            End If
                            m_AccountOverdueStatus &= "."
                        End If
                    End If
                End If
                Return Me.m_AccountOverdueStatus
            End Get
        End Property

        Protected Overridable ReadOnly Property AccountStatus As Schema.BillingAccount.Status?
            Get
                ' Without a bill record there is no status to look up, so Nothing is returned and
                ' DoAccountClosedText treats the account as not closed.
                If Me.m_helpBillRecord Is Nothing Then Return Nothing

                If Not m_AccountStatus.HasValue Then
                    Dim sch As New Schema.View.AccountBalanceUnofficialComplete
                    Dim dt As DataTable = GetAccountBalanceCompleteDataTable()
                    If ADOMod.IsDataTableWithRows(dt) Then
                        Dim obj As Object = dt.Rows(0)(sch.Fn(Schema.View.AccountDaysPastDue.Fields.Status))
                        ' A DBNull status leaves the cache empty, so the view is queried again on
                        ' the next read.
                        If Not obj Is DBNull.Value Then
                            ' The stored byte is converted directly to the BillingAccount.Status
                            ' enum by its numeric value.
                            Me.m_AccountStatus = CType(CType(obj, Byte), Schema.BillingAccount.Status)
                        End If
                    End If
                End If
                Return Me.m_AccountStatus
            End Get
        End Property

        ''' <summary>
        ''' Reads the unofficial balance view rows for the current billed history. AccountStatus and
        ''' AccountOverdueStatus each call this separately, so both caches can cost one query each.
        ''' </summary>
        Private Function GetAccountBalanceCompleteDataTable() As DataTable
            Dim sch As New Schema.View.AccountBalanceUnofficialComplete
            Dim dt As DataTable = Me.m_daoBaseClass.DoSelectWithoutDisplay(sch.ViewName, New Item(sch.FnOverdue(Schema.View.AccountOverdueBalance.AdditionalFields.BilledHistoryGUID), "=", Me.m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None), True, Nothing, 0, "*", Nothing, False)
            Return dt
        End Function

#End Region

    End Class

End Class
