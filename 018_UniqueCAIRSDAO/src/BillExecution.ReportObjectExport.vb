' Builds a billing account's bill export, mainly as a PDF report object that is assembled band by
' band, plus helpers for querying adjustments and writing total rows to XLSX. Control runs from
' ExportToReportObject into ExportToReportObject_DoExport, then
' ExportToReportObject_DoExport_AddData, which calls the section methods in a fixed order; each
' section appends its bands to m_docSectionPDF. The sections share m_helpBillRecord,
' m_billWithBalance, m_isOverlayPreview and m_localCurrencySymbol, and the account type decides
' which sections and labels appear. For the adjustments query, one select-field list is built
' first and then reused for the command and for the reader's column ordinals, so all three stay in
' step. When page overlays exist, the whole report is built twice so the second pass knows the
' page count.
Option Strict On
Option Explicit On
Imports System.Drawing

Imports System.Collections.Generic
Imports System.Linq
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Createscripts
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Enums
Imports Unique.CAIRS.Common.Logic.Utility
Imports Unique.CAIRS.Common.Logic.UtilityBase
Imports Unique.CAIRS.Common.Logic.Reporting
Imports Unique.CAIRS.Common.Engine
Imports Unique.CAIRS.Common.Helpers.Billing
Imports Unique.CAIRS.Common.ExportBase
Imports System.IO
Imports Unique.CoreBase.Root.Core
Imports Unique.CoreBase.Framework
Imports Unique.CoreBase.Root.DAOCore
Imports System.Data.SqlClient
Imports System.Data.OracleClient
Imports Unique.CAIRS.Common.Logic
Imports Unique.Framework.ClassicBilling

Partial Friend Class BillExecution
    Inherits DAOBase

    Partial Friend Class BillExportManager
        Inherits Unique.CAIRS.Common.ExportBase.UniqueExportBase

#Region " XLSX Export "
        ''' <summary>
        ''' Returns six select fields in a fixed order (note, date, service type, site,
        ''' organization, final charge), and that order becomes the SELECT column order. The same
        ''' list must be passed to ExportAdjustmentsToXLSX_GetDBCommand and
        ''' GetOrdinalsFromDBDataReader, because the joins supply these tables and the ordinals are
        ''' looked up by each field's NameAs.
        ''' </summary>
        Private Function ExportAdjustmentsToXLSX_GetFieldList() As List(Of DAODataCommand.ISelectField)
            Dim result As New List(Of DAODataCommand.ISelectField)

            Dim schAdjustment As New Common.Schema.BillingAccountAdjustment
            Dim schSite As New Common.Schema.Site
            Dim schOrgData As New OrgData
            Dim schTos As New Common.Schema.TypeOfService

            ' Raw SQL text that joins the organization code and name with a " ~~~ " separator
            ' using + concatenation, so one column carries both values.
            Dim caseExpression As String = schOrgData.Fn(OrgData.Fields.Code) & " + ' ~~~ ' + " & schOrgData.Fn(OrgData.Fields.Organization_Name)

            result.Add(DAODataCommand.SelectField.CreateMatching(schAdjustment.Fn(Common.Schema.BillingAccountAdjustment.Fields.Note)))
            result.Add(DAODataCommand.SelectField.CreateMatching(schAdjustment.Fn(Common.Schema.BillingAccountAdjustment.Fields.Adjustment_Date)))
            result.Add(DAODataCommand.SelectField.CreateMatching(schTos.Fn(Common.Schema.TypeOfService.Fields.Type_of_Service_Name)))
            result.Add(DAODataCommand.SelectField.CreateMatching(schSite.Fn(Common.Schema.Site.Fields.Site)))
            ' Unlike the other fields, this one is created from the raw expression above and
            ' paired with the Code field name rather than being matched directly to a column.
            result.Add(DAODataCommand.SelectField.Create(caseExpression, schOrgData.Fn(OrgData.Fields.Code)))
            result.Add(DAODataCommand.SelectField.CreateMatching(schAdjustment.Fn(Common.Schema.BillingAccountAdjustment.Fields.FinalCharge)))

            Return result
        End Function
        ''' <summary>
        ''' Selects from the adjustment table with left outer joins to site, type of service and
        ''' organization, so an adjustment missing any of those links still returns a row with nulls
        ''' in the joined columns. Only the current bill record's adjustments are returned.
        ''' </summary>
        Private Function ExportAdjustmentsToXLSX_GetDBCommand(ByVal daoManager As IDAOManager, ByVal lstSelect As List(Of DAODataCommand.ISelectField)) As System.Data.Common.DbCommand
            Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder

            Dim schAdjustment As New Common.Schema.BillingAccountAdjustment
            Dim schSite As New Common.Schema.Site
            Dim schOrgData As New OrgData
            Dim schTos As New Common.Schema.TypeOfService

            cmdBuilder.AddSelectClauseWithFieldList(lstSelect)
            cmdBuilder.AddFromClause()
            cmdBuilder.AddLeftOuterJoin(schAdjustment.TableName, schAdjustment.Fn(Common.Schema.BillingAccountAdjustment.Fields.SiteGUID, True), schSite.TableName, schSite.Fn(Common.Schema.Site.Fields.GUID))
            cmdBuilder.AddLeftOuterJoin(schAdjustment.TableName, schAdjustment.Fn(Common.Schema.BillingAccountAdjustment.Fields.TypeOfServiceGUID, True), schTos.TableName, schTos.Fn(Common.Schema.TypeOfService.Fields.GUID), False)
            cmdBuilder.AddLeftOuterJoin(schAdjustment.TableName, schAdjustment.Fn(Common.Schema.BillingAccountAdjustment.Fields.OrganizationGUID, True), schOrgData.TableName, schOrgData.Fn(OrgData.Fields.GUID), False)
            cmdBuilder.AddWhereClause()
            ' The filter value comes from m_helpBillRecord and is bound as a Guid parameter, not
            ' inlined into the SQL, so the bill record must be loaded before this is called.
            cmdBuilder.AddSQLExpression(schAdjustment.Fn(Common.Schema.BillingAccountAdjustment.Fields.BilledHistoryGUID), "=", m_helpBillRecord.Values.BilledHistoryGUID, DbType.Guid)

            Return cmdBuilder.BuildDbCommand()
        End Function
        ''' <summary>
        ''' Saves the workbook to the given path, passing False for both of Save's flag arguments.
        ''' </summary>
        Friend Sub SaveXLSXWorkBook(ByVal xlsxWorkbook As Unique.Utilities.XLSX.Workbook, ByVal filePath As String)
            xlsxWorkbook.Save(filePath, False, False)
        End Sub

        ''' <summary>
        ''' Maps each field's NameAs to its column position in the reader so that rows can be read
        ''' by position. Dictionary.Add throws ArgumentException if two fields share a NameAs, and
        ''' GetOrdinal throws IndexOutOfRangeException if the reader has no column with that name.
        ''' </summary>
        Private Function GetOrdinalsFromDBDataReader(ByVal reader As System.Data.Common.DbDataReader, ByVal lstSelect As List(Of DAODataCommand.ISelectField)) As Dictionary(Of String, Integer)
            Dim result As New Dictionary(Of String, Integer)

            For Each schField As DAODataCommand.ISelectField In lstSelect
                result.Add(schField.NameAs, reader.GetOrdinal(schField.NameAs))
            Next

            Return result
        End Function
        ''' <summary>
        ''' Turns a column name into a display header by replacing every underscore with a space,
        ''' e.g. "Type_of_Service_Name" becomes "Type of Service Name".
        ''' </summary>
        Private Function ReplaceUnderScoresInHeaders(ByVal header As String) As String

            header = header.Replace("_", " ")

            Return header
        End Function
        ''' <summary>
        ''' Appends the requested number of empty rows, then one data row: DBNull padding cells, a
        ''' label chosen by totalType, and the sum of costs. For example, with
        ''' emptyColumnsToPreceedTotalCost = 2 and TotalType.Payment with costs {10, 5.5}, the row
        ''' is null, null, "Total Payments:", 15.5. An empty costs list sums to 0.
        ''' </summary>
        Private Function AddTotalRowFromListToXLSX(ByVal worksheet As Utilities.XLSX.Workbook.Worksheet, ByVal costs As List(Of Decimal), ByVal totalType As TotalType, Optional ByVal emptyColumnsToPreceedTotalCost As Integer = 0, Optional ByVal emptyRowsToPreceedTotalCost As Integer = 0) As Unique.Utilities.XLSX.Workbook.Worksheet.Row
            ' Starts at 0 because Integer locals default to zero, so exactly
            ' emptyRowsToPreceedTotalCost blank rows are added, or none when that value is 0 or
            ' negative.
            Dim counter As Integer
            While counter < emptyRowsToPreceedTotalCost
                worksheet.AddEmptyRow()
                counter += 1
            End While

            Dim row As Unique.Utilities.XLSX.Workbook.Worksheet.Row = worksheet.CreateDataRow

            For colCount As Integer = 0 To emptyColumnsToPreceedTotalCost - 1
                row.AddValue(DBNull.Value)
            Next

            ' The three named total types get the Currency style, and any other value gets the
            ' "Cost:" label with the CurrencySummary style.
            Dim forPayment As Boolean = False

            Select Case totalType
                Case TotalType.TotalCost
                    row.AddValue("Total Cost:", Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Header)
                    forPayment = True
                Case TotalType.Payment
                    row.AddValue("Total Payments:", Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Header)
                    forPayment = True
                Case TotalType.Adjustment
                    row.AddValue("Total Adjustments:", Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Header)
                    forPayment = True
                Case Else
                    row.AddValue("Cost:", Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Header)
                    forPayment = False
            End Select

            If forPayment Then
                row.AddValue(costs.Sum, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.Currency)
            Else
                row.AddValue(costs.Sum, Utilities.XLSX.Workbook.Worksheet.RowValue.CellStyles.CurrencySummary)
            End If

            Return row
        End Function
#End Region

        ''' <summary>
        ''' Builds the report once, then checks for page overlay rows. If there are any, it runs
        ''' layout on the first report only to count its pages, and then builds a fresh report with
        ''' that count and the overlay table, so overlays can be placed per page. Without overlay
        ''' rows, the single-pass report is returned.
        ''' </summary>
        Public Function ExportToReportObject(ByVal addressMustExist As Boolean) As Infragistics.Documents.Report.Report
            Dim report = ExportToReportObject_DoExport(addressMustExist)
            Dim dtOverlay = GetPageOverlays()

            If Utilities.ADOMod.IsDataTableWithRows(dtOverlay) Then
                ' Generate() lays the whole report out, so this pass costs a full render and its
                ' output is used only for the count.
                Dim pageCount As Integer = report.Generate().Count() ' run thru layout
                report = ExportToReportObject_DoExport(addressMustExist, pageCount, dtOverlay) ' run thru with overlay
            End If
            Return report

        End Function

        ''' <summary>
        ''' The supplied export list is not used; this always builds the bill report with
        ''' addressMustExist = False.
        ''' </summary>
        Public Overrides Function ExportToPDFReportObject(ByVal lstExport As List(Of ExportableBaseObject)) As Infragistics.Documents.Report.Report
            Return ExportToReportObject(False)
        End Function

        ''' <summary>
        ''' Loads the account address first and passes addressMustExist through to
        ''' LoadAccountAddress. ExcludePageHeading is set before BeginPDFExport so that it is
        ''' already set when the export begins. The method returns the m_reportDocumentPDF field
        ''' rather than a local, so the result is whatever report that shared field holds once the
        ''' sections have been added to m_docSectionPDF.
        ''' </summary>
        Private Function ExportToReportObject_DoExport(ByVal addressMustExist As Boolean, Optional ByVal pageCount As Integer = 0, Optional ByVal dtOverlay As DataTable = Nothing) As Infragistics.Documents.Report.Report
            Dim localAddress As New Common.Schema.Address
            Dim localAddressRow As DataRow = LoadAccountAddress(addressMustExist, localAddress)

            ExcludePageHeading = True

            m_docSectionPDF = MyBase.BeginPDFExport()

            ExportToReportObject_DoExport_AddData(localAddress, localAddressRow, pageCount, dtOverlay)

            Return m_reportDocumentPDF
        End Function

        ''' <summary>
        ''' Adds a past-due notice band only when a bill record is loaded, the account has a
        ''' past-due notice, and the notice has an RTF body; if any of these fails, it returns
        ''' without adding anything. The subject heading is optional, but the body is required.
        ''' </summary>
        Private Sub ExportToReportObject_DoExport_AddData_LatePaymentNotice()
            If m_helpBillRecord Is Nothing Then Exit Sub
            Dim billingAcctGuid As Guid = m_helpBillRecord.Values.BillingAccountGUID
            Dim pdni As LatePayment.Model.PastDueNoticeInfo = LatePayment.Data.StandardActions.GetPastDueNoticeInfo(billingAcctGuid)
            If Not pdni.HasPastDueNotice Then Exit Sub

            If String.IsNullOrEmpty(pdni.NoticeBodyRTFText) Then Exit Sub

            Dim bnd = m_docSectionPDF.AddBand()
            If Not String.IsNullOrEmpty(pdni.Subject) Then
                Dim txt = bnd.AddText() : txt = bnd.AddText()
                txt.Style = FontManager.ApplyStandardHeadingFont(
                    , FontStyle.Bold)
                txt.AddContent(pdni.Subject)
            End If

            Dim text = bnd.AddText()
            ' The body is added as rich content, so the RTF formatting from the notice is rendered
            ' rather than shown as raw text.
            text.AddRichContent(pdni.NoticeBodyRTFText)

            AddBandLine(bnd)
        End Sub

        ''' <summary>
        ''' The call order here is the order of sections in the PDF: header and page numbering,
        ''' address block, late-payment notice, reimbursable charge summary, then the
        ''' account-type-specific sections, and finally the page overlay. The overlay step always
        ''' runs last, even in overlay preview mode, where the detail sections are skipped.
        ''' </summary>
        Protected Overridable Sub ExportToReportObject_DoExport_AddData(ByVal schAddress As Common.Schema.Address, ByVal drAddress As DataRow, ByVal pageCount As Integer, ByVal dtOverlay As DataTable)

            '  add report header items (awb logo, date, account number) 
            Me.ExportToPDF_AddHeader(m_docSectionPDF)

            ' add page numbers 
            Me.ExportToPDF_AddPageNumbering(m_docSectionPDF)

            ExportToReportObject_DoExport_AddData_FirstSection(schAddress, drAddress)
            ExportToReportObject_DoExport_AddData_LatePaymentNotice()
            ExportToReportObject_DoExport_NonMissionFundedChargeSummary()

            If m_isOverlayPreview Then
                '' skip other sections, not available during overlay adjustments: they require costing engine's bill history rows
            Else
                ' OCP corporate accounts get a shorter section list. Other account types also get
                ' the mission-funded charge summary and the summaries by organization and by
                ' extension, and every other section appears in the same relative order.
                If m_helpBillRecord.Values.AccountType = Common.Schema.BillingAccount.Account_Type.OCPCorporate Then
                    ExportToReportObject_DoExport_AccountSummary()
                    ExportToReportObject_DoExport_OneTimeCharges()
                    ExportToReportObject_DoExport_RecurringCharges()
                    ExportToReportObject_DoExport_Payments()
                    ExportToReportObject_DoExport_Adjustments()
                    ExportToReportObject_DoExport_CallRecords()
                Else
                    ExportToReportObject_DoExport_MissionFundedChargeSummary()

                    ExportToReportObject_DoExport_AccountSummary()
                    ExportToReportObject_DoExport_SummaryByOrganization()
                    ExportToReportObject_DoExport_SummaryByExtension()
                    ExportToReportObject_DoExport_OneTimeCharges()
                    ExportToReportObject_DoExport_RecurringCharges()
                    ExportToReportObject_DoExport_Payments()
                    ExportToReportObject_DoExport_Adjustments()
                    ExportToReportObject_DoExport_CallRecords()
                End If
            End If

            ' Uses the page count and overlay table from the second pass of ExportToReportObject;
            ' on the first pass these are 0 and Nothing.
            ExportToReportObject_DoExport_AddPageOverlay(pageCount, dtOverlay)

        End Sub

        ''' <summary>
        ''' Builds the first band: a site with a fixed height, which holds the billing address and
        ''' any band overlay, followed by a separator line.
        ''' </summary>
        Protected Overridable Sub ExportToReportObject_DoExport_AddData_FirstSection(ByVal schAddress As Common.Schema.Address, ByVal drAddress As DataRow)

            Dim section As Infragistics.Documents.Report.Band.IBand = m_docSectionPDF.AddBand

            ' add address and other table content if any
            Dim site = section.AddSite
            ' The fixed height keeps this block at the same size whatever the address content.
            site.Height = New Infragistics.Documents.Report.FixedHeight(230.0F)
            Me.ExportToReportObject_DoExport_AddBillingAddress(site, drAddress, schAddress)
            ' The band overlay is attached to the same site as the address, so both share that
            ' fixed-height area.
            Me.ExportToReportObject_DoExport_AddBandOverlay(site)

            AddBandLine(section)

        End Sub

        ''' <summary>
        ''' Writes the charge summary grid as label/amount rows. In overlay preview mode, every
        ''' amount is a literal string and m_billWithBalance is not read. Otherwise, each line is
        ''' shown only when its nullable value has a value, and a missing value is neither printed
        ''' nor added to the totals.
        ''' </summary>
        Private Sub ExportToReportObject_DoExport_NonMissionFundedChargeSummary()

            Dim bandDoc As Infragistics.Documents.Report.Band.IBand = m_docSectionPDF.AddBand
            Dim textDoc As Infragistics.Documents.Report.Text.IText
            Dim rowDoc As Infragistics.Documents.Report.Grid.IRow

            ' Adding Total Information to the end of the exported document

            Dim titleReimbursableChargeSummary = "Reimbursable Charge Summary"
            ' Default titles for non-OCP accounts. OCP corporate accounts override six of them
            ' below, while the payments, balance-after-payments, total-charges and
            ' total-adjustments titles are never overridden.
            Dim titlePreviousBalance = "Reimbursable Previous Balance"
            Dim titleTotalPayments = "Total Payments"
            Dim totlBalanceAfterPayments = "Balance After Payments"
            Dim titleOneTimeCharges = "Reimbursable One-Time Charges"
            Dim titleRecurringCharges = "Reimbursable Recurring Charges"
            Dim titleCallCharges = "Reimbursable Call Charges"
            Dim titleTotalCharges = "Current Bill Charge Total"
            Dim titleTotalAdjustments = "Total Adjustments"
            Dim titleReimbursableDue = "TOTAL REIMBURSABLE AMOUNT DUE"

            If m_helpBillRecord IsNot Nothing Then
                If m_helpBillRecord.Values.AccountType = Common.Schema.BillingAccount.Account_Type.OCPCorporate Then
                    titleReimbursableChargeSummary = "Charge Summary"
                    titlePreviousBalance = "Previous Balance"
                    titleOneTimeCharges = "One-Time Charges"
                    titleRecurringCharges = "Recurring Charges"
                    titleCallCharges = "Imported Charges"
                    titleReimbursableDue = "TOTAL"
                End If
            End If


            ' Non-Mission Funded Charge Summary

            textDoc = bandDoc.AddText()
            textDoc.Style = FontManager.ApplyStandardHeadingFont(, FontStyle.Bold)
            textDoc.AddContent(titleReimbursableChargeSummary)

            Dim gridDoc = bandDoc.AddGrid
            gridDoc.Borders = New Infragistics.Documents.Report.Borders

            ' Two fixed columns: 120 wide for the label and 55 for the right-aligned amount.
            Dim colwidthDoc = gridDoc.AddColumn
            colwidthDoc.Width = New Infragistics.Documents.Report.FixedWidth(120)

            colwidthDoc = gridDoc.AddColumn
            colwidthDoc.Width = New Infragistics.Documents.Report.FixedWidth(55)

            Dim styleRegular = FontManager.ApplyStandardReportFont(7.5F, FontStyle.Regular)
            Dim styleBold = FontManager.ApplyStandardReportFont(7.5F, FontStyle.Bold)

            ' An opening row whose single cell holds one space character, ahead of the first
            ' amount row.
            gridDoc.AddRow.AddCell.AddText.AddContent(" "C)

            ' Both totals start at zero, so a skipped nullable line simply leaves them unchanged.
            Dim totalPrevBalAfterPayments As Decimal
            Dim totalCharges As Decimal

            If m_isOverlayPreview Then

                AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titlePreviousBalance, styleRegular), New GridDocCell("$1,672.98", styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleTotalPayments, styleRegular), New GridDocCell("$40.00", styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(totlBalanceAfterPayments, styleRegular), New GridDocCell("$1,632.98", styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                AddBlankRowToGrid(gridDoc)
                AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleOneTimeCharges, styleRegular), New GridDocCell("$25.00", styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleRecurringCharges, styleRegular), New GridDocCell("$140.00", styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleCallCharges, styleRegular), New GridDocCell("$20.30", styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleTotalCharges, styleRegular), New GridDocCell("$185.30", styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                AddBlankRowToGrid(gridDoc)
                AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleTotalAdjustments, styleRegular), New GridDocCell("$0.00", styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                ' This matches the literal rows above: 1,632.98 + 185.30 + 0.00 = 1,818.28.
                AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleReimbursableDue, styleBold), New GridDocCell("$1818.28", styleBold, Infragistics.Documents.Report.ContentAlignment.Right)})
            Else

                ' OCP corporate: the running balance is previous balance minus payments, and the
                ' "Balance After Payments" row is always shown, reading 0 when both are missing.
                ' Example: 100.00 previous and 40.00 paid give 60.00.
                If m_helpBillRecord.Values.AccountType = Common.Schema.BillingAccount.Account_Type.OCPCorporate Then



                    If m_billWithBalance.PreviousBalance.HasValue Then
                        AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titlePreviousBalance, styleRegular), New GridDocCell(Format(m_billWithBalance.PreviousBalance.Value, Me.GetLocalCurrencyFormat), styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                        totalPrevBalAfterPayments += m_billWithBalance.PreviousBalance.Value
                    End If


                    ' Payments are shown and subtracted only when a payment total exists;
                    ' if it is missing the balance after payments is not reduced.
                    If m_billWithBalance.TotalPayment.HasValue Then
                        AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleTotalPayments, styleRegular), New GridDocCell(Format(m_billWithBalance.TotalPayment.GetValueOrDefault, Me.GetLocalCurrencyFormat), styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                        totalPrevBalAfterPayments -= m_billWithBalance.TotalPayment.GetValueOrDefault
                    End If

                    AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(totlBalanceAfterPayments, styleRegular), New GridDocCell(Format(totalPrevBalAfterPayments, Me.GetLocalCurrencyFormat), styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})

                Else
                    ' Other accounts: TotalPayment is labelled "Total New Funding" and is added
                    ' first, then the previous balance is subtracted, so the variable holds
                    ' funding minus previous balance. No "Balance After Payments" row is written
                    ' on this path.
                    If m_billWithBalance.TotalPayment.HasValue Then
                        AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell("Total New Funding", styleRegular), New GridDocCell(Format(m_billWithBalance.TotalPayment.GetValueOrDefault, Me.GetLocalCurrencyFormat), styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                        totalPrevBalAfterPayments += m_billWithBalance.TotalPayment.GetValueOrDefault
                    End If

                    If m_billWithBalance.PreviousBalance.HasValue Then
                        AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titlePreviousBalance, styleRegular), New GridDocCell(Format(m_billWithBalance.PreviousBalance.Value, Me.GetLocalCurrencyFormat), styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                        totalPrevBalAfterPayments -= m_billWithBalance.PreviousBalance.Value
                    End If

                End If

                ' Charge lines come next: one-time, recurring and call charges, each added to
                ' totalCharges only when present.
                AddBlankRowToGrid(gridDoc)

                If m_billWithBalance.NonMissionFundedOneTimeCharge.HasValue Then
                    AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleOneTimeCharges, styleRegular), New GridDocCell(Format(m_billWithBalance.NonMissionFundedOneTimeCharge.Value, Me.GetLocalCurrencyFormat), styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                    totalCharges += m_billWithBalance.NonMissionFundedOneTimeCharge.Value
                End If

                If m_billWithBalance.NonMissionFundedRecurringCharge.HasValue Then
                    AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleRecurringCharges, styleRegular), New GridDocCell(Format(m_billWithBalance.NonMissionFundedRecurringCharge.Value, Me.GetLocalCurrencyFormat), styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                    totalCharges += m_billWithBalance.NonMissionFundedRecurringCharge.Value
                End If
                If m_billWithBalance.NonMissionFundedCallCharge.HasValue Then
                    AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleCallCharges, styleRegular), New GridDocCell(Format(m_billWithBalance.NonMissionFundedCallCharge.Value, Me.GetLocalCurrencyFormat), styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                    totalCharges += m_billWithBalance.NonMissionFundedCallCharge.Value
                End If

                ' Printed before adjustments are added, so this row never includes the adjustment
                ' total, while the amount-due row below does.
                AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleTotalCharges, styleRegular), New GridDocCell(Format(totalCharges, Me.GetLocalCurrencyFormat), styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})

                AddBlankRowToGrid(gridDoc)

                ' The adjustment is added to totalCharges after the charge total row is printed,
                ' so it affects only the final amount due.
                If m_billWithBalance.TotalAdjustmentCharge.HasValue Then
                    AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleTotalAdjustments, styleRegular), New GridDocCell(Format(m_billWithBalance.TotalAdjustmentCharge.Value, Me.GetLocalCurrencyFormat), styleRegular, Infragistics.Documents.Report.ContentAlignment.Right)})
                    totalCharges += m_billWithBalance.TotalAdjustmentCharge.Value
                End If

                If m_helpBillRecord.Values.AccountType = Common.Schema.BillingAccount.Account_Type.OCPCorporate Then
                    ' OCP due = (previous - payments) + charges + adjustments. For example, 60.00
                    ' + 185.30 + 0.00 = 245.30.
                    AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleReimbursableDue, styleBold), New GridDocCell(Format(totalPrevBalAfterPayments + totalCharges, Me.GetLocalCurrencyFormat), styleBold, Infragistics.Documents.Report.ContentAlignment.Right)})
                Else
                    ' Non-OCP due = -(funding - previous) + charges + adjustments = previous -
                    ' funding + charges + adjustments. For example, funding 50.00, previous 200.00
                    ' and charges 185.30 give 150.00 + 185.30 = 335.30.
                    AddRowToGrid(gridDoc, New GridDocCell() {New GridDocCell(titleReimbursableDue, styleBold), New GridDocCell(Format(0 - totalPrevBalAfterPayments + totalCharges, Me.GetLocalCurrencyFormat), styleBold, Infragistics.Documents.Report.ContentAlignment.Right)})
                End If

            End If

            AddBandLine(bandDoc)

        End Sub

        ''' <summary>
        ''' Builds the currency format string from m_localCurrencySymbol; every summary amount is
        ''' passed through Format with this string, so all amounts use the same symbol.
        ''' </summary>
        Private Function GetLocalCurrencyFormat() As String
            Return Utilities.UCConstants.Currency.decimalDigitOpt(m_localCurrencySymbol, False)
        End Function

    End Class

End Class
