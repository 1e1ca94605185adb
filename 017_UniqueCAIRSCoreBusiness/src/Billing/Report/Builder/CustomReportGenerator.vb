' Renders a billing report to PDF or XPS with the Infragistics report library, driven by a stored
' report configuration and one billed-history record. The public build methods call BuildReport.
' It sets the page orientation and margins and loads the billed history by GUID, adding a
' synthetic row when the GUID is empty. It then builds either every configured sub-report, each
' with its own generator instance writing into the same section, or this configuration's own
' content. BuildReport_DoBuild asks a section helper for the section values and adds one band per
' value, then fills that band's header and body. The header and body loops filter each configured
' element by date window and billing cycle, then dispatch on its element type. Adjacent text
' elements can be joined into one IText through the "keep with next text" option. The generation
' time captured in the constructor drives the inclusion filtering, the preview row and the printed
' timestamp.
Option Strict On
Option Explicit On

Imports System.IO
Imports Infragistics.Documents.Report
Imports Infragistics.Documents.Report.Band
Imports Infragistics.Documents.Report.Document
Imports Infragistics.Documents.Report.Page
Imports Infragistics.Documents.Report.Section
Imports Infragistics.Documents.Report.Table
Imports Infragistics.Documents.Report.Text
Imports Unique.CAIRS.Common.Helpers.Table.Report.Config
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.UI.Root.Export.Element
Imports Unique.Meta
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.UI.Root.Export.Builder
Imports Unique.CAIRS.Common

Namespace Billing.Report.Builder
    Public Class CustomReportGenerator
        Inherits DisposableBase
        Implements IReportBuilder

        ''' <summary>
        ''' Configuration that drives the whole build: header rows, body sections, the sub-report
        ''' list, the preview flag and the report name used for the default file name.
        ''' </summary>
        Private m_main As Config.Main
        ''' <summary>
        ''' Captured once in the constructor, so inclusion checks, the preview row, the bill-cycle
        ''' lookup and the printed timestamp all use the same instant. Sub-report generators capture
        ''' their own time when they are constructed.
        ''' </summary>
        Private m_dateTimeGenerated As Date
        ''' <summary>
        ''' Passed to the section helper factory and forwarded unchanged to every sub-report
        ''' generator.
        ''' </summary>
        Private Property CurrencySymbol() As String
        ''' <summary>
        ''' Read only by BuildReport, so it must be set before calling a public build method.
        ''' Sub-report instances never read it, because they only run BuildReport_DoBuild; the
        ''' parent's orientation applies to them.
        ''' </summary>
        Public Property IsLandscape() As Boolean

        Public Sub New(p_main As Config.Main, p_currencySymbol As String)
            m_main = p_main
            m_dateTimeGenerated = Now
            CurrencySymbol = p_currencySymbol
        End Sub

        Private Function BuildReport(billedHistoryGuid As Guid) As Infragistics.Documents.Report.Report
            Dim myReport = New Infragistics.Documents.Report.Report
            Dim mySection As ISection = myReport.AddSection
            ' The default section size is split into its longer and shorter sides, so the swap
            ' below gives the requested orientation whichever way the default page is oriented.
            ' For example, for a default W by H page with H > W, landscape becomes H wide by W
            ' tall.
            Dim longerDimension As Single = Math.Max(mySection.PageSize.Height, mySection.PageSize.Width)
            Dim shorterDimension As Single = Math.Min(mySection.PageSize.Height, mySection.PageSize.Width)
            If IsLandscape Then
                mySection.PageSize = New PageSize(longerDimension, shorterDimension)
                myReport.Preferences.Printing.PaperOrientation = Preferences.Printing.PaperOrientation.Landscape
            Else
                mySection.PageSize = New PageSize(shorterDimension, longerDimension)
                myReport.Preferences.Printing.PaperOrientation = Preferences.Printing.PaperOrientation.Portrait
            End If

            ' Copies the library's narrow margin values into a new Margins instance for this
            ' section.
            mySection.PageMargins = New Margins(PageMargins.Narrow.Left, PageMargins.Narrow.Right, PageMargins.Narrow.Top, PageMargins.Narrow.Bottom)

            Dim billHistory As Helpers.Billing.History
            ' The loader is disposed when the block ends. The History helper keeps the loaded
            ' table and schema for the rest of the build.
            Using myLoaderByGuid As New DAODataCommand.DataLoaderByGUID(Of BilledHistory)
                Dim myHistoryTable = myLoaderByGuid.LoadTable(billedHistoryGuid)
                billHistory = New Helpers.Billing.History(myLoaderByGuid.Sch, myHistoryTable)
                ' An empty GUID marks a preview. A synthetic row is appended so the header and
                ' body have bill dates and a billing cycle to render and filter against.
                If (billedHistoryGuid = Guid.Empty) Then
                    CreateDummyBilledHistoryRecordForPreview(billHistory)
                End If
                ' Positions the helper on its first row before any section helper reads billing
                ' fields from it.
                billHistory.SetCurrentRowToFirstRow(True)
            End Using

            ' When sub-reports are configured, this configuration's own header and body lists are
            ' not rendered. Each sub-report's content is appended in list order to the same
            ' section instead.
            If (m_main.SubReportList.Count > 0) Then
                BuildReport_BuildSubReports(mySection, billHistory)
            Else
                BuildReport_DoBuild(mySection, billHistory)
            End If
            Return myReport
        End Function

        ''' <summary>
        ''' One configuration loader serves all sub-reports. Every sub-report shares this section
        ''' and billed history and uses this instance's currency symbol, but filters by its own
        ''' configuration.
        ''' </summary>
        Private Sub BuildReport_BuildSubReports(mySection As ISection, billHistory As Common.Helpers.Billing.History)
            Using mainLoader As New Config.Command.LoadByGuid
                For Each fvc In m_main.SubReportList
                    Dim mainConfig = mainLoader.LoadConfiguration(fvc.SubReportConfigurationGUID)
                    Dim report = New CustomReportGenerator(mainConfig, CurrencySymbol)
                    report.BuildReport_DoBuild(mySection, billHistory)
                Next
            End Using
        End Sub
        ''' <summary>
        ''' Friend so that a parent generator can run it on a sub-report instance. It produces one
        ''' band per section value from the helper, and an empty list adds nothing.
        ''' </summary>
        Friend Sub BuildReport_DoBuild(mySection As ISection, billHistory As Common.Helpers.Billing.History)
            ' This args object carries the helper, the current section value and the current band
            ' into the header and body builders and on into the helper's section methods.
            Dim args = New ArgsReportSection

            args.ReportHelper = SectionFactory.GetSectionHelper(billHistory, m_main, CurrencySymbol)
            For Each valueClass In args.ReportHelper.SectionValues
                args.SectionValue = valueClass
                args.Band = mySection.AddBand
                args.Band.Stretch = True
                ' The header is built before the body for each band, and it is skipped when no
                ' header rows are configured.
                BuildHeader(args)
                BuildBody(args)
            Next
        End Sub

        ''' <summary>
        ''' NewRow starts a row, the fields are filled, and AddCurrentRow commits it. All the dates
        ''' equal the generation time, so the bill-cycle lookup below matches against the same end
        ''' date.
        ''' </summary>
        Private Sub CreateDummyBilledHistoryRecordForPreview(billHistory As Common.Helpers.Billing.History)
            billHistory.NewRow()

            billHistory.Guid = Guid.Empty
            billHistory.BillFromDate = m_dateTimeGenerated
            billHistory.BillToDate = m_dateTimeGenerated
            billHistory.BilledDate = m_dateTimeGenerated
            billHistory.BillingAccountGUID = Guid.Empty
            billHistory.DueDate = m_dateTimeGenerated
            ' The fiscal year is the calendar year of the generation time, as a string.
            billHistory.FiscalYear = Year(m_dateTimeGenerated).ToString
            billHistory.BillingCyclePlanGUID = CreateDummyBilledHistoryRecordForPreview_GetBillCycle()

            billHistory.AddCurrentRow()
        End Sub

        ''' <summary>
        ''' Opens a connection, loads the bill cycle plans and returns the GUID of the plan chosen
        ''' for a bill end date equal to the generation time under the Unofficial account type.
        ''' </summary>
        Private Function CreateDummyBilledHistoryRecordForPreview_GetBillCycle() As Guid
            Dim myDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
            Using myConnectionManager = myDAOManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
                Dim args = New ArgsBaseDataCommand
                args.Connection = myConnectionManager

                Using myAccountType As New Helpers.DAOCore.Billing.AccountTypeLoader(args)
                    Dim planLoader As New Helpers.DAOCore.Billing.CyclePlanLoader(myDAOManager)
                    Dim plantable = planLoader.Load(myConnectionManager)
                    Dim billCycleHelper = plantable.GetBillCyclePlanGUIDFromBillEndDate(m_dateTimeGenerated, BillingAccount.Account_Type.Unofficial)
                    Return billCycleHelper.GUID
                End Using
            End Using
        End Function
        ''' <summary>
        ''' With no header rows the band gets no header at all, including no trailing gap.
        ''' </summary>
        Private Sub BuildHeader(args As ArgsReportSection)
            If (m_main.HeaderRowList.Count <= 0) Then
                Return
            End If
            Dim head As IBandHeader = args.Band.Header
            ' The header repeats on every page the band spans. Its height is sized automatically
            ' to its content.
            head.Repeat = True
            head.Height = AutoHeight.Instance

            ' Holds the text block kept open by a "keep with next text" element, so the next
            ' text-like element appends to it instead of starting a new paragraph.
            Dim lastText As IText = Nothing
            Dim addHeaderHelper As IManageBandHeader = GetHeaderHelper(head)
            For Each headerField In m_main.HeaderRowList
                If Not ShouldIncludeElement(args, headerField) Then
                    Continue For
                End If
                ' Resets the chain before dispatch for element types that ManageLastText does not
                ' list. A line, a gap or any other such element therefore always starts a fresh
                ' paragraph afterwards.
                lastText = ManageLastText(headerField, lastText)

                Select Case headerField.HeaderElementType
                    Case DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType.Data_Field_Value
                        lastText = AddDataElement(headerField, addHeaderHelper, args.SectionValue, lastText)
                    Case DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType.Date_And_Time_Generated
                        lastText = AddDateTimeGeneratedElement(headerField, addHeaderHelper, lastText)
                    Case DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType.Horizontal_Line
                        AddHorizontalLineElement(headerField, addHeaderHelper)
                    Case DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType.Page_Numbering
                        lastText = AddPageNumberElement(headerField, addHeaderHelper, lastText)
                    Case DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType.Text_Only
                        lastText = AddTextElement(headerField, addHeaderHelper, lastText)
                    Case DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType.Empty_Row
                        ' Header element types not listed here add nothing, but the chain may
                        ' already have been reset above.
                        AddStandardGapElement(addHeaderHelper)
                End Select
            Next
            ' A fixed gap of 10 height units separates the header from the body.
            Dim spacesAfterHeader As IGap = head.AddGap()
            spacesAfterHeader.Height = New FixedHeight(10)
        End Sub

        ''' <summary>
        ''' Each body element type maps to one helper section method plus a charge filter:
        ''' All_Charges, Reimbursable_Only or NonReimbursable_Only. The call-record summary by call
        ''' type has only the all-charges form. Unlisted types add nothing.
        ''' </summary>
        Private Sub BuildBody(args As ArgsReportSection)
            Dim myAddHelper As IManageBand = GetBandHelper(args.Band)

            Dim lastText As IText = Nothing
            For Each myField In m_main.BodySectionList
                If Not ShouldIncludeElement(args, myField) Then
                    Continue For
                End If
                lastText = ManageLastText(myField, lastText)

                Select Case myField.BodyElementType
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Text_Only
                        lastText = AddTextElement(myField, myAddHelper, lastText)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Data_Field_Value
                        lastText = AddDataElement(myField, myAddHelper, args.SectionValue, lastText)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Horizontal_Line
                        AddHorizontalLineElement(myField, myAddHelper)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Empty_Row
                        AddStandardGapElement(myAddHelper)

                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Call_Record_Detail
                        AddCallRecordDetailSection(args, myField, ChargeTypeIncludeOption.All_Charges)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Call_Record_Detail_Separated_By_Call_Type
                        AddCallRecordDetailByCallTypeSection(args, myField, ChargeTypeIncludeOption.All_Charges)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Call_Record_Summary_By_Call_Type
                        AddCallRecordSummaryByCallTypeSection(args, myField, ChargeTypeIncludeOption.All_Charges)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.One_Time_Charge_Detail
                        AddOneTimeChargesSection(args, myField, ChargeTypeIncludeOption.All_Charges)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Recurring_Charge_Detail
                        AddRecurringChargesSection(args, myField, ChargeTypeIncludeOption.All_Charges)

                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Reimbursable_Call_Record_Detail
                        AddCallRecordDetailSection(args, myField, ChargeTypeIncludeOption.Reimbursable_Only)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Reimbursable_Call_Record_Detail_Separated_By_Call_Type
                        AddCallRecordDetailByCallTypeSection(args, myField, ChargeTypeIncludeOption.Reimbursable_Only)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Reimbursable_One_Time_Charge_Detail
                        AddOneTimeChargesSection(args, myField, ChargeTypeIncludeOption.Reimbursable_Only)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Reimbursable_Recurring_Charge_Detail
                        AddRecurringChargesSection(args, myField, ChargeTypeIncludeOption.Reimbursable_Only)

                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.NonReimbursable_Call_Record_Detail
                        AddCallRecordDetailSection(args, myField, ChargeTypeIncludeOption.NonReimbursable_Only)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.NonReimbursable_Call_Record_Detail_Separated_By_Call_Type
                        AddCallRecordDetailByCallTypeSection(args, myField, ChargeTypeIncludeOption.NonReimbursable_Only)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.NonReimbursable_One_Time_Charge_Detail
                        AddOneTimeChargesSection(args, myField, ChargeTypeIncludeOption.NonReimbursable_Only)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.NonReimbursable_Recurring_Charge_Detail
                        AddRecurringChargesSection(args, myField, ChargeTypeIncludeOption.NonReimbursable_Only)

                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Recurring_Charge_Summary_by_Item
                        AddRecurringChargesSummaryByItemSection(args, myField, ChargeTypeIncludeOption.All_Charges)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Reimbursable_Recurring_Charge_Summary_by_Item
                        AddRecurringChargesSummaryByItemSection(args, myField, ChargeTypeIncludeOption.Reimbursable_Only)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.NonReimbursable_Recurring_Charge_Summary_by_Item
                        AddRecurringChargesSummaryByItemSection(args, myField, ChargeTypeIncludeOption.NonReimbursable_Only)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.OneTime_Charge_Summary_by_Item
                        AddOneTimeChargesSummaryByItemSection(args, myField, ChargeTypeIncludeOption.All_Charges)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Reimbursable_OneTime_Charge_Summary_by_Item
                        AddOneTimeChargesSummaryByItemSection(args, myField, ChargeTypeIncludeOption.Reimbursable_Only)
                    Case DTO.Table.BillingReportConfigurationSection.SectionElementType.NonReimbursable_OneTime_Charge_Summary_by_Item
                        AddOneTimeChargesSummaryByItemSection(args, myField, ChargeTypeIncludeOption.NonReimbursable_Only)
                End Select
            Next
        End Sub

        ''' <summary>
        ''' The date window is inclusive at both ends. An element whose begin date equals the
        ''' generation time is kept, and it is dropped only when the begin date is later or the end
        ''' date is earlier. A null date leaves that side open.
        ''' </summary>
        Private Function ShouldIncludeElement(args As ArgsReportSection, myElement As IBillingSectionFieldValueClass) As Boolean
            If myElement.BeginIncludeDate IsNot Nothing AndAlso myElement.BeginIncludeDate.Value > m_dateTimeGenerated Then
                Return False
            End If
            If myElement.EndIncludeDate IsNot Nothing AndAlso myElement.EndIncludeDate.Value < m_dateTimeGenerated Then
                Return False
            End If
            ' An empty cycle GUID means the element applies to every billing cycle. Otherwise it
            ' must match the current bill's cycle, which for a preview is the plan looked up for
            ' the synthetic row.
            If myElement.IncludeForBillingCycleGUID <> Guid.Empty Then
                If args.ReportHelper.BillHistory.BillingCyclePlanGUID <> myElement.IncludeForBillingCycleGUID Then
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' This and the following Add…Section methods forward to the section helper chosen by
        ''' SectionFactory, passing the band context, the element and the charge filter.
        ''' </summary>
        Private Sub AddCallRecordDetailSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
            args.ReportHelper.AddCallDetailSection(args, myElement, p_chargeType)
        End Sub
        Private Sub AddCallRecordDetailByCallTypeSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
            args.ReportHelper.AddCallDetailByTypeSection(args, myElement, p_chargeType)
        End Sub
        Private Sub AddCallRecordSummaryByCallTypeSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
            args.ReportHelper.AddCallSummaryByTypeSection(args, myElement, p_chargeType)
        End Sub
        Private Sub AddOneTimeChargesSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
            args.ReportHelper.AddOneTimeChargeSection(args, myElement, p_chargeType)
        End Sub
        Private Sub AddRecurringChargesSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
            args.ReportHelper.AddRecurringChargeSection(args, myElement, p_chargeType)
        End Sub
        Private Sub AddRecurringChargesSummaryByItemSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
            args.ReportHelper.AddRecurringChargeSummaryByItemSection(args, myElement, p_chargeType)
        End Sub
        Private Sub AddOneTimeChargesSummaryByItemSection(args As ArgsReportSection, myElement As Common.Helpers.Table.Report.Config.BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
            args.ReportHelper.AddOneTimeChargeSummaryByItemSection(args, myElement, p_chargeType)
        End Sub

        ''' <summary>
        ''' The standard empty-row gap is 10 height units, the same as the gap after the header.
        ''' </summary>
        Private Sub AddStandardGapElement(helper As IAddCommon)
            AddGapElement(helper, 10)
        End Sub
        Private Sub AddGapElement(helper As IAddCommon, height As Single)
            ' The helper must also implement IAddGap. The cast throws InvalidCastException at run
            ' time otherwise.
            Dim g As IGap = (CType(helper, IAddGap)).AddGap
            g.Height = New FixedHeight(height)
        End Sub
        Private Sub AddHorizontalLineElement(ByVal myElement As IBillingSectionFieldValueClass, ByVal myAddHelper As IAddCommon)
            ' The helper must implement IAddHorizontalRule. The rule is always drawn with a black
            ' pen, whatever the element's settings.
            Dim rule As IRule = (CType(myAddHelper, IAddHorizontalRule)).AddRule
            rule.Pen = Infragistics.Documents.Graphics.Pens.Black
        End Sub

        ''' <summary>
        ''' Writes the optional label, a space, then the numeric page number. For example, the label
        ''' "Page" on the third page renders "Page 3". The element's alignment applies, and it may
        ''' keep the text open for the next element.
        ''' </summary>
        Private Function AddPageNumberElement(myElement As Common.Helpers.Table.Report.Config.BillingReportHeaderRow.HeaderFieldValueClass, myAddHelper As IManageBandHeader, p_lastText As IText) As IText
            Dim myTextStyle As Style = GetStyle(myElement)
            Dim myText As IText = AddTextElement_GetIText(myAddHelper, p_lastText, myTextStyle)
            If myElement.Text <> String.Empty Then
                myText.AddContent(myElement.Text, myTextStyle)
                myText.AddContent(" "c, myTextStyle)
            End If
            myText.AddPageNumber(PageNumberFormat.Numeric, myTextStyle)
            AddTextElement_SetAlignment(myElement, myText)
            Return AddTextElement_ReturnIText(myElement, myText)
        End Function

        ''' <summary>
        ''' Writes the optional label and a space, then the generation time's short date, a comma
        ''' and space, and its short time. Both parts use the current culture's formats.
        ''' </summary>
        Private Function AddDateTimeGeneratedElement(myElement As Common.Helpers.Table.Report.Config.BillingReportHeaderRow.HeaderFieldValueClass, myAddHelper As IManageBandHeader, p_lastText As IText) As IText
            Dim myTextStyle As Style = GetStyle(myElement)
            Dim myText As IText = AddTextElement_GetIText(myAddHelper, p_lastText, myTextStyle)
            If myElement.Text <> String.Empty Then
                myText.AddContent(myElement.Text, myTextStyle)
                myText.AddContent(" "c, myTextStyle)
            End If
            myText.AddContent(m_dateTimeGenerated.ToShortDateString, myTextStyle)
            myText.AddContent(", ", myTextStyle)
            myText.AddContent(m_dateTimeGenerated.ToShortTimeString, myTextStyle)
            AddTextElement_SetAlignment(myElement, myText)
            Return AddTextElement_ReturnIText(myElement, myText)
        End Function

        ''' <summary>
        ''' An empty text ends any chain, because Nothing is returned and nothing is added, even
        ''' when a previous element asked to be kept with the next one.
        ''' </summary>
        Private Function AddTextElement(ByVal myElement As IBillingSectionFieldValueClass, ByVal myAddHelper As IAddText, p_lastText As IText) As IText
            If myElement.Text = String.Empty Then
                Return Nothing 'no text to place
            End If
            Dim myTextStyle As Style = GetStyle(myElement)
            Dim myText As IText = AddTextElement_GetIText(myAddHelper, p_lastText, myTextStyle)
            ' The content written is the element's own Text, and alignment is applied in the same
            ' call.
            AddTextElement_AddContent(myElement, myText, myElement.Text, myTextStyle)

            Return AddTextElement_ReturnIText(myElement, myText)
        End Function

        ''' <summary>
        ''' Appends the element's Text in the given style, then applies its alignment.
        ''' </summary>
        Private Sub AddTextElement_AddContent(myElement As IBillingSectionFieldValueClass, myText As IText, p_textToAdd As String, textStyle As Style)
            myText.AddContent(myElement.Text, textStyle)
            AddTextElement_SetAlignment(myElement, myText)
        End Sub

        ''' <summary>
        ''' Only Center and Right_Justify change the alignment. Every other option leaves the text
        ''' at its existing alignment. On a chained text, the last element's setting applies to the
        ''' whole block.
        ''' </summary>
        Private Sub AddTextElement_SetAlignment(myElement As IBillingSectionFieldValueClass, p_currentText As IText)
            Select Case myElement.TextAndDataOutputOption
                Case DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption.Center
                    p_currentText.Alignment = New TextAlignment(Alignment.Center)
                Case DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption.Right_Justify
                    p_currentText.Alignment = New TextAlignment(Alignment.Right)
            End Select

        End Sub

        ''' <summary>
        ''' When a previous element kept its text open, a separating space is appended and that same
        ''' IText is reused. Otherwise a new text block is added through the helper.
        ''' </summary>
        Private Function AddTextElement_GetIText(myAddHelper As IAddText, p_lastText As IText, p_textStyle As Style) As IText
            If p_lastText IsNot Nothing Then
                p_lastText.AddContent(" "c, p_textStyle)
                Return p_lastText
            End If
            Return myAddHelper.AddText
        End Function

        ''' <summary>
        ''' Only Keep_With_Next_Text hands the text on to the next element. Every other option
        ''' closes it by returning Nothing.
        ''' </summary>
        Private Function AddTextElement_ReturnIText(ByVal myElement As IBillingSectionFieldValueClass, ByVal p_currentText As IText) As IText
            If myElement.TextAndDataOutputOption = DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption.Keep_With_Next_Text Then
                Return p_currentText
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Looks up the field value for the current section value, then writes it either as a
        ''' two-cell table or inline after the label. The table layouts never chain to the next
        ''' element.
        ''' </summary>
        Private Function AddDataElement(ByVal myElement As IBillingSectionFieldValueClass, ByVal myAddHelper As IAddCommon, ByVal p_sectionValue As ISectionDataValue, p_lastText As IText) As IText
            If Not AddDataElement_ShouldProcess(myElement) Then
                Return Nothing 'no data to place
            End If
            Dim myTextStyle As Style = GetStyle(myElement)

            ' A null data field is treated as None. A null value from the lookup becomes an empty
            ' string, so ToString below never meets Nothing.
            Dim myDataValue As Object = p_sectionValue.GetValue(myElement.ElementDataField.GetValueOrDefault(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.None))
            If myDataValue Is Nothing Then
                myDataValue = String.Empty
            End If

            Select Case myElement.TextAndDataOutputOption
                Case DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption.Left_Justify_Text_Right_Justify_Data
                    ' This option puts the label on the left and the value right-aligned in the
                    ' wider cell. Text_Tab_Data puts both left-aligned, like a tab stop.
                    AddDataElement_AddToTable(myElement, myAddHelper, p_sectionValue, myDataValue, Alignment.Right, myTextStyle)
                    Return Nothing
                Case DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption.Text_Tab_Data
                    AddDataElement_AddToTable(myElement, myAddHelper, p_sectionValue, myDataValue, Alignment.Left, myTextStyle)
                    Return Nothing
            End Select

            ' Inline path: the label and value go into one text block. They may join a previous
            ' kept text or stay open for the next element.
            Dim text As IText = AddTextElement_GetIText(myAddHelper, p_lastText, myTextStyle)
            AddTextElement_AddContent(myElement, text, myElement.Text, myTextStyle)
            ' For example, the label "Account:" with the value 1234 renders "Account: 1234". An
            ' empty label still leaves a leading space before the value.
            text.AddContent(" "c, myTextStyle)
            text.AddContent(myDataValue.ToString, myTextStyle)

            Return AddTextElement_ReturnIText(myElement, text)
        End Function

        Private Sub AddDataElement_AddToTable(ByVal myElement As IBillingSectionFieldValueClass, ByVal myAddHelper As IAddCommon, ByVal p_sectionValue As ISectionDataValue, dataValue As Object, p_alignment As Alignment, textStyle As Style)
            ' The helper must implement IAddTable. Each call adds a separate one-row table whose
            ' label cell takes 20 and data cell 80 relative width units, so the value column gets
            ' four times the label's width.
            Dim myTable As ITable = (CType(myAddHelper, IAddTable)).AddTable
            Dim myRow As ITableRow = myTable.AddRow
            Dim labelColumn As ITableCell = myRow.AddCell
            ' The label cell also gets the element's alignment. For the two table options that is
            ' neither Center nor Right, so the label keeps its default alignment.
            AddTextElement_AddContent(myElement, labelColumn.AddText, myElement.Text, textStyle)
            labelColumn.Width = New RelativeWidth(20)

            Dim dataColumn As ITableCell = myRow.AddCell
            dataColumn.Width = New RelativeWidth(80)
            Dim myText As IText = dataColumn.AddText
            myText.Alignment = New TextAlignment(p_alignment)
            myText.AddContent(dataValue.ToString, textStyle)
        End Sub

        ''' <summary>
        ''' An element is skipped only when it has no data field (null or None) and also no text. A
        ''' label with field None is still processed, and its value lookup is made with None.
        ''' </summary>
        Private Function AddDataElement_ShouldProcess(ByVal myElement As IBillingSectionFieldValueClass) As Boolean
            If myElement.ElementDataField.GetValueOrDefault(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.None) = DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.None Then
                If myElement.Text = String.Empty Then
                    Return False  'no data to place
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' The element types listed here keep the current chain; every other type returns Nothing.
        ''' Values from the body and header enums are compared against the same ElementType
        ''' property.
        ''' </summary>
        Private Function ManageLastText(myElement As IBillingSectionFieldValueClass, p_lastText As IText) As IText
            Select Case myElement.ElementType
                Case DTO.Table.BillingReportConfigurationSection.SectionElementType.Data_Field_Value, DTO.Table.BillingReportConfigurationSection.SectionElementType.Text_Only, DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType.Page_Numbering, DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType.Date_And_Time_Generated
                    'leave as is
                Case Else
                    Return Nothing
            End Select
            Return p_lastText
        End Function

        ''' <summary>
        ''' A fresh ArgsReportSection is created on each call, with none of its helper, section
        ''' value or band set, purely to obtain the text style for the element.
        ''' </summary>
        Private Function GetStyle(reportElement As IBillingSectionFieldValueClass) As Style
            Dim args = New ArgsReportSection
            Return args.GetTextStyle(reportElement)
        End Function

        ''' <summary>
        ''' A preview configuration publishes XPS and any other configuration publishes PDF. The
        ''' result is the whole stream's bytes, because ToArray ignores the stream position.
        ''' </summary>
        Public Function BuildReportInMemory(billedHistoryGuid As Guid) As Byte() Implements IReportBuilder.BuildReportInMemory
            Dim myReport As Infragistics.Documents.Report.Report = BuildReport(billedHistoryGuid)
            Dim myData As Byte() = {}
            Dim myStream As New MemoryStream

            If m_main.IsPreview Then
                myReport.Publish(myStream, FileFormat.XPS)
            Else
                myReport.Publish(myStream, FileFormat.PDF)
            End If

            myData = myStream.ToArray
            Return myData
        End Function

        Public Sub BuildReportToPath(billedHistoryGuid As Guid, filePath As String) Implements IReportBuilder.BuildReportToPath
            ' The file name comes from DefaultFileName, so the output is always PDF here, even for
            ' a preview configuration.
            Dim fileName As String = FileHelperFunctions.CombinePathAndFileName(filePath, DefaultFileName)
            BuildReportToFile(billedHistoryGuid, fileName)
        End Sub

        ''' <summary>
        ''' Always publishes PDF to the given file name. IsPreview does not switch the format on
        ''' this path.
        ''' </summary>
        Public Sub BuildReportToFile(billedHistoryGuid As Guid, fileName As String) Implements IReportBuilder.BuildReportToFile
            Dim myReport As Infragistics.Documents.Report.Report = BuildReport(billedHistoryGuid)

            myReport.Publish(fileName, FileFormat.PDF)
        End Sub

        Public ReadOnly Property DefaultFileName As String Implements IReportBuilder.DefaultFileName
            Get
                ' Characters invalid in file names are replaced by the helper, then ".PDF" is
                ' appended to the configured report name.
                Return FileHelperFunctions.ReplaceInvalidCharactersInFileName(m_main.MainConfig.ReportName) & ".PDF"
            End Get
        End Property

        Protected Overrides Sub DoDispose()

        End Sub
    End Class
End Namespace
