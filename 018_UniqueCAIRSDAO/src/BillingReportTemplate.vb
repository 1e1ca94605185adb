' Turns a saved billing report template into a DataSet of report tables. The data-access class
' sends two custom action keys to a nested helper, which reads the template row from the model
' state, picks a report builder by the template's report selection and runs it. Every builder
' follows one pipeline in ReportBase: filter accounts, total bills per account, create the result
' table and its detached total rows, fill report rows, then finalize totals, reorder columns, set
' display formats and add subtotal and summary tables. Builders share state through fields, so the
' order of the initialization calls matters.
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Helpers
Imports Unique.Utilities
Imports System.Data
Imports Microsoft.VisualBasic
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Helpers.Billing
Imports Unique.DTO.Table
Imports TableBase = Unique.DTO.Table
Imports Binding = Unique.CoreBase.Binding
Imports Properties = Unique.CAIRS.Common.Display.Properties

''' <summary>
''' Data-access entry point for billing report templates. Apart from standard insert/update
''' handling, its work is done in ManageCustomActionKey, which hands report generation to
''' GenerateReportHelper together with the current user's privileges.
''' </summary>
Public Class BillingReportTemplate
    Inherits DAOBase
#Region "Member Variables"
    ''' <summary>
    ''' Shared, so Settings replaces it each time an instance is constructed; SchReport and
    ''' ManageCustomActionKey read whichever instance was created last.
    ''' </summary>
    Private Shared m_actionClass As Actions.BillingReportTemplate
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Settings is evaluated as the argument to the base constructor, so m_actionClass is assigned
    ''' before the base constructor body runs.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings)
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Builds the helper passed to the base constructor: it names the entity, points the source
    ''' schema at the template schema and registers the insert/update display. SchReport must be
    ''' read only after m_actionClass is assigned, because it casts that object's display.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.BillingReportTemplate()
        Dim helpClass As DAOBase.DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Billing Report Template")
        helpClass.SourceSchema = SchReport
        helpClass.Displays.InsertUpdate = "BillingReportTemplate.InsertUpdate"
        helpClass.Displays.ListClass = m_actionClass.DisplayInsertUpdate
        Return helpClass
    End Function

    ''' <summary>
    ''' Casts the action class's insert/update display to its generic display type to reach the
    ''' template schema. GenerateReportHelper uses this schema's TableName as the model-state key
    ''' that holds the template DataSet.
    ''' </summary>
    Private Shared ReadOnly Property SchReport As Schema.BillingReportTemplate
        Get
            Return CType(m_actionClass.DisplayInsertUpdate, Common.Display.Interfaces.DisplayItemBase(Of Schema.BillingReportTemplate)).SchemaRef
        End Get
    End Property

    ''' <summary>
    ''' Routes the two report keys. The plain report key builds whatever report the template
    ''' selects. The assignment key forces the extension-level charge summary. Any other key goes to
    ''' the base handling.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case m_actionClass.KeyListReport
                Me.GenerateReport(p_modelState)
            Case m_actionClass.KeyListReportAssignments
                Me.GenerateReportAssignment(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

#End Region
    ''' <summary>
    ''' Passing Nothing as the forced level leaves the template's own ReportSelection in charge of
    ''' which builder runs.
    ''' </summary>
    Private Sub GenerateReport(p_modelState As ModelState)
        Dim helper As New GenerateReportHelper(m_UserPrivs)
        helper.GenerateReport(p_modelState, Nothing)
    End Sub

    ''' <summary>
    ''' Replaces the template's selection with Charge_Summary_By_Extension before the builder is
    ''' chosen, whatever the template stores.
    ''' </summary>
    Private Sub GenerateReportAssignment(p_modelState As ModelState)
        Dim helper As New GenerateReportHelper(m_UserPrivs)
        helper.GenerateReport(p_modelState, DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Extension)
    End Sub

#Region "Tabular Data Classes"
    ''' <summary>
    ''' Template-method base for all report builders. BuildReport fixes the sequence of steps.
    ''' Subclasses supply the type-specific result columns, the call helper, vendor handling, the
    ''' bill-total field list and the row-filling step. The m_dr total and average rows are made
    ''' with NewRow on the result table but stay detached until FinalizeTotalAndAverageRows adds
    ''' them after the report rows, so they always come last.
    ''' </summary>
    Private MustInherit Class ReportBase
        Inherits DAOBase

#Region "Member Variables"

        ''' <summary>
        ''' Source of the report model state, used for warnings, and of the user privileges; set
        ''' once in the constructor.
        ''' </summary>
        Protected m_generateHelper As GenerateReportHelper

        ''' <summary>
        ''' Created fresh in BuildReport and shared by the prepared commands the builder fills.
        ''' Commands are built against it, so it must exist before InitializeReportData runs.
        ''' </summary>
        Protected m_helperDAO As DAOHelper
        ''' <summary>
        ''' Wraps the template row. Its flags steer nearly every step: detail and totals, separate
        ''' call types and vendors, zero-cost exclusion and organization scope.
        ''' </summary>
        Protected m_reportHelper As Helpers.Billing.ReportTemplate

        'Account information
        Protected m_dtAccount As DataTable
        ''' <summary>
        ''' Counts accounts that have bill totals in the range, incremented while rows are built.
        ''' Used for the Total Accounts summary line and the per-account averages.
        ''' </summary>
        Protected m_totalAccounts As Integer
        Protected m_schAccount As Schema.View.AccountConsolidatedList

        'Bill information
        Protected m_schBill As New Schema.BilledHistory
        Private m_dtTotal As DataTable
        ''' <summary>
        ''' Grouped bill totals keyed by billing account GUID, one row per account. An account
        ''' missing here is skipped when rows are built.
        ''' </summary>
        Protected m_dictTotal As Dictionary(Of Guid, DataRow)

        Protected m_billHelper As History
        ''' <summary>
        ''' Individual billed-history rows (GUID and account GUID) grouped into lists per account.
        ''' Each list drives the per-bill call, vendor and charge queries.
        ''' </summary>
        Protected m_dictBills As Dictionary(Of Guid, List(Of DataRow))

        ''' <summary>
        ''' Read from the template's IncludeUnofficialLines value. When set, the bill-total SQL
        ''' leaves out the mission-funded sums and the captions drop the word Reimbursable.
        ''' </summary>
        Protected m_Unofficial As Boolean

        'Calls by Call Type
        Private m_dtDirCall As DataTable  ' may be obsolete
        Private m_dirCallHelper As HistoryByCallTypeAndExtension  ' may be obsolete
        Private m_dictCallByDir As Dictionary(Of String, DataRow)  ' may be obsolete

        ''' <summary>
        ''' Detached rows of the result table that hold running money totals. The account-number
        ''' cell carries the row label written by CreateTotalRow.
        ''' </summary>
        Protected m_drTotalCost As DataRow
        ''' <summary>
        ''' Holds counts, not money. The call-charge column holds the call count, each call-type
        ''' column holds its own count, and in revenue reports the statement-count column holds the
        ''' number of statements.
        ''' </summary>
        Protected m_drTotalCount As DataRow
        ''' <summary>
        ''' Minutes per call-type column, with the account-wide minutes summed into the call-charge
        ''' column.
        ''' </summary>
        Protected m_drTotalMinutes As DataRow
        Protected m_drAvgMinutes As DataRow
        Protected m_drAvgCostMinute As DataRow
        Protected m_drAvgCostStatement As DataRow
        Protected m_drAvgCostAccount As DataRow

        ''' <summary>
        ''' Only the revenue builder creates this row; FinalizeTotalAndAverageRows_DoTotalRows
        ''' checks it for Nothing before adding it.
        ''' </summary>
        Protected m_drTotalPayment As DataRow
        Protected m_drAvgPaymentStatement As DataRow
        Protected m_drAvgPaymentAccount As DataRow

        ''' <summary>
        ''' Starts with the call-charge column and grows as UpdateFieldTotal creates a column for
        ''' each new call type. GenerateAverage averages only these columns, and RearrangeResults
        ''' moves them next to the call charge.
        ''' </summary>
        Protected m_lstCallTypeColumns As List(Of DataColumn)
        ''' <summary>
        ''' The result table's call-charge column, captured after the table is built. Per-account
        ''' call counts and minutes are summed into this column of the count and minutes rows.
        ''' </summary>
        Protected m_dcTotalCallCharge As DataColumn

        ''' <summary>
        ''' Created by the subclass. The command builder reads its table name and field names, its
        ''' CurrentRow accessors read the grouped call rows, and its HasOrgGuid decides whether
        ''' organization filtering can go into the call query.
        ''' </summary>
        Protected m_callHelper As BaseCallHistory
        ''' <summary>
        ''' Prepared once with a placeholder billed-history GUID in parameter 0; GetCallData
        ''' rewrites that value and reruns the command for each bill.
        ''' </summary>
        Protected m_dbCmdCallsByType As Data.Common.DbCommand

        ''' <summary>
        ''' Stays Nothing unless a main report shows vendor charges separately. Readers either check
        ''' for Nothing or are guarded by ShowSeparateVendorCharges.
        ''' </summary>
        Protected m_lstVendorColumns As List(Of DataColumn)

        ''' <summary>
        ''' Prepared assignment charge commands and their helpers. Only detail builders use them,
        ''' and they set them up in their InitializeReportData override.
        ''' </summary>
        Protected m_dbCmdAssnOneTime As Data.Common.DbCommand
        Protected m_assnOneTimeHelper As BillReportChargeBase
        Protected m_dbCmdAssnRecurring As Data.Common.DbCommand
        Protected m_assnRecurringHelper As BillReportChargeBase

        ''' <summary>
        ''' Extra call-record search items taken from the model state; GetCallDataCommandBuilder
        ''' appends them to the call query.
        ''' </summary>
        Protected m_SearchGroup As Group

#End Region

        ''' <summary>
        ''' Fills the result table with report rows. The table is passed ByRef so a builder can swap
        ''' in a different table, as the rollup-organization report does.
        ''' </summary>
        Protected MustOverride Sub BuildReport_ByReportType(p_modelState As ModelState, ByRef dtResult As DataTable)
        ''' <summary>
        ''' Adds type-specific columns between the account columns and the bill-total columns.
        ''' </summary>
        Protected MustOverride Sub CreateResultsTable_AddColumnsByReportType(dtResult As DataTable)
        ''' <summary>
        ''' Called from InitializeCallTypeInfo before the call command is built, because the command
        ''' reads the helper's table and field names.
        ''' </summary>
        Protected MustOverride Function CreateCallHelper() As BaseCallHistory

        ''' <summary>
        ''' Called only when the template asks for separate vendor charges.
        ''' </summary>
        Protected MustOverride Sub InitializeVendorInfo_DoInit(dtResult As DataTable, p_modelState As ModelState)

        ''' <summary>
        ''' Returns the SELECT list for the grouped bill-total query. It must include the billing
        ''' account GUID, because the totals are keyed by it.
        ''' </summary>
        Protected MustOverride Function GetBillTotal_GetTable_BuildFieldList() As String

        ''' <summary>
        ''' Passes Nothing to the base, so this object uses only the base's query methods and no
        ''' display helper. Privileges and the template wrapper are copied from the generate helper.
        ''' </summary>
        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(Nothing)
            m_UserPrivs = p_generateHelper.UserPrivs
            m_reportHelper = p_generateHelper.ReportHelper
            m_generateHelper = p_generateHelper
        End Sub

        ''' <summary>
        ''' Runs the fixed pipeline. Rows are filled before totals are finalized, so the total and
        ''' average rows land after the report rows. RearrangeResults and the format step run on the
        ''' finished table, so they see every call-type and vendor column added along the way. The
        ''' finished DataSet goes back to the caller through HashTable("DataSet").
        ''' </summary>
        Friend Sub BuildReport(p_modelState As ModelState)
            m_helperDAO = New DAOHelper(Nothing, Nothing, Nothing)
            ' Must come before InitializeReportData, because the direct-account flag changes how
            ' GetAccount queries and filters.
            Me.SetSelectedAccountGuid(p_modelState)
            Dim dtResult As DataTable = Me.InitializeReportData(p_modelState)
            Me.BuildReport_ByReportType(p_modelState, dtResult)

            Me.FinalizeTotalAndAverageRows(dtResult)
            dtResult.AcceptChanges()

            ' May return a new table, so formatting and the subtotal and summary steps use its
            ' result, not dtResult.
            Dim dtFinalResults As DataTable = Me.RearrangeResults(dtResult)

            Me.BuildReport_SetExtendedColumnProperties(dtFinalResults)

            Dim dsResults As New DataSet
            dsResults.Tables.Add(dtFinalResults)
            Me.BuildReport_AddSubTotalTable(dsResults, dtFinalResults)
            Me.BuildReport_AddSummaryTable(dsResults)
            p_modelState.HashTable("DataSet") = dsResults

        End Sub

        ''' <summary>
        ''' Sets display metadata. GUID columns are hidden, and Decimal columns get a display
        ''' format. Call-type and vendor columns are matched by name first and formatted as
        ''' currency. Other Decimal columns are matched against the known charge, total, minutes and
        ''' cost names, and those that match nothing are left unformatted.
        ''' </summary>
        Private Sub BuildReport_SetExtendedColumnProperties(dtFinalResults As DataTable)

            For Each dCol As DataColumn In dtFinalResults.Columns

                If dCol.DataType Is GetType(Guid) Then
                    Properties.ColumnVisible(dCol, False) = True
                ElseIf dCol.DataType Is GetType(Decimal) Then
                    Dim hasSet As Boolean = False

                    ' OrElse skips the vendor list once the column has matched a call-type column.
                    hasSet = BuildReport_SetExtendedColumnProperties_InCostColumnList(m_lstCallTypeColumns, dCol)
                    hasSet = hasSet OrElse BuildReport_SetExtendedColumnProperties_InCostColumnList(m_lstVendorColumns, dCol)

                    If Not hasSet Then
                        Select Case dCol.ColumnName

                            Case m_billHelper.SchemaRef.Fn(BilledHistory.Fields.Total_OneTime_Charge, False)
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            Case m_billHelper.SchemaRef.Fn(BilledHistory.Fields.Total_Recurring_Charge, False)
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            Case m_billHelper.SchemaRef.Fn(BilledHistory.Fields.Payment, False)
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            Case m_billHelper.SchemaRef.Fn(BilledHistory.Fields.Total_Call_Charge, False)
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            Case m_billHelper.SchemaRef.Fn(BilledHistory.Fields.OtherCharge, False)
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            Case m_reportHelper.ReportField.FnReimbursableTotal
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            ' Total minutes is a quantity rather than money, so it gets a
                            ' fixed-decimal format.
                            Case m_callHelper.FnTotalMinutes
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.FixedDecimal

                            ' Compared with the enum member's own name, not with a
                            ' schema-qualified field name.
                            Case Schema.View.CallRecordList.Fields.Cost.ToString
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Number

                            Case m_billHelper.SchemaRef.Fn(BilledHistory.Fields.Mission_Funded_OneTime_Charge, False)
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            Case m_billHelper.SchemaRef.Fn(BilledHistory.Fields.Mission_Funded_Recurring_Charge, False)
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            Case m_billHelper.SchemaRef.Fn(BilledHistory.Fields.Mission_Funded_Call_Charge, False)
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            Case m_reportHelper.ReportField.FnMissionFundedTotal
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            Case m_reportHelper.ReportField.FnTotalCharge
                                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                            Case Else
                                If dCol.DataType Is GetType(Guid) Then
                                    Properties.ColumnVisible(dCol, False) = True
                                End If

                        End Select
                    End If
                End If

            Next

        End Sub

        ''' <summary>
        ''' Matches by column name rather than by object, because RearrangeResults copies columns
        ''' into a new table while the lists still hold the original DataColumn objects.
        ''' </summary>
        Private Function BuildReport_SetExtendedColumnProperties_InCostColumnList(lstCostColumns As List(Of DataColumn), dCol As DataColumn) As Boolean
            If lstCostColumns Is Nothing Then
                Return False
            End If

            For Each dcCost In lstCostColumns
                If dcCost.ColumnName = dCol.ColumnName Then
                    Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Runs only for Total_Only reports. It copies the trailing rows that carry no account GUID
        ''' (the blank row and the total and average rows appended last) into a separate table. It
        ''' walks backward from the last row and stops at the first row with an account GUID, so the
        ''' rows are imported last-first.
        ''' </summary>
        Private Function BuildReport_AddSubTotalTable(dsResults As DataSet, dtFinalResults As DataTable) As DataTable
            If m_reportHelper.ReportDetail <> TableBase.BaseReportTemplate.ReportDetail.Total_Only Then
                Return Nothing
            End If

            ' Clone copies the schema only, so imported rows keep the same columns and formats.
            Dim dtSubTotal As DataTable = dtFinalResults.Clone
            dtSubTotal.TableName = m_reportHelper.TableNameSubTotals

            ' When the final table has no account GUID column, the hidden lookup-GUID column is
            ' used to find where the trailing rows begin.
            Dim fnGuidCheck As String = m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.GUID, False)
            If dtFinalResults.Columns.Contains(fnGuidCheck) = False Then
                fnGuidCheck = m_reportHelper.ReportField.FnLookupGUID

            End If

            Dim fnGuid As Integer = dtFinalResults.Columns(fnGuidCheck).Ordinal

            For i As Integer = dtFinalResults.Rows.Count - 1 To 0 Step -1

                Dim dr As DataRow = dtFinalResults.Rows(i)
                Dim accountGuid As Guid = GuidHelper.ObjectToGuid(dr(fnGuid))

                If accountGuid <> Guid.Empty Then
                    Exit For
                End If

                dtSubTotal.ImportRow(dr)

            Next

            dsResults.Tables.Add(dtSubTotal)

            Return dtSubTotal
        End Function

        ''' <summary>
        ''' Builds the summary table through BaseReportSummary, but only when totals are included.
        ''' Lines take their values from the total rows by column name: call charge with its count
        ''' and minutes; recurring, one-time and other charges; grand total; payments; statement and
        ''' account counts; averages per statement and per account. Optional sections follow for
        ''' each call type and each vendor, and the Boolean from AddSummaryRow decides whether some
        ''' following lines are written.
        ''' </summary>
        Private Function BuildReport_AddSummaryTable(dsResults As DataSet) As DataTable
            If Not m_reportHelper.IncludeTotal Then
                Return Nothing ''For non-showing Total, let's backout the summary table
            End If
            Dim reportSummary As New Helpers.Billing.BaseReportSummary(m_reportHelper.GetSummarySchema)

            ' The call-charge name also keys the call count and minutes, because those totals are
            ' stored in the call-charge column of the count and minutes rows.
            Dim fnCharge As String = m_schBill.Fn(BilledHistory.Fields.Total_Call_Charge, False)
            reportSummary.AddSummaryRow(m_drTotalCost, fnCharge, TableBase.BaseReportSummary.RowType.Standard, True)
            reportSummary.UpdateSummaryTotalCount(m_drTotalCount, fnCharge)
            reportSummary.UpdateSummaryTotalMinutes(m_drTotalMinutes, fnCharge)

            reportSummary.AddSummaryRow(m_drTotalCost, m_schBill.Fn(BilledHistory.Fields.Total_Recurring_Charge, False), TableBase.BaseReportSummary.RowType.Standard, True)
            reportSummary.AddSummaryRow(m_drTotalCost, m_schBill.Fn(BilledHistory.Fields.Total_OneTime_Charge, False), TableBase.BaseReportSummary.RowType.Standard, True)
            reportSummary.AddSummaryRow(m_drTotalCost, m_schBill.Fn(BilledHistory.Fields.OtherCharge, False), TableBase.BaseReportSummary.RowType.Standard, True)

            reportSummary.AddSummaryRow(m_drTotalCost, m_reportHelper.ReportField.FnTotalCharge, TableBase.BaseReportSummary.RowType.Total, True)
            reportSummary.AddSummaryRow(String.Empty, Nothing, TableBase.BaseReportSummary.RowType.Standard)

            ' The blank spacer after payments is written only when the payment line call returns
            ' True.
            If reportSummary.AddSummaryRow(m_drTotalPayment, m_schBill.Fn(BilledHistory.Fields.Payment, False), TableBase.BaseReportSummary.RowType.Bold, True) Then
                reportSummary.AddSummaryRow(String.Empty, Nothing, TableBase.BaseReportSummary.RowType.Standard)
            End If

            reportSummary.AddSummaryRow(m_drTotalCount, m_reportHelper.ReportField.FnTotalStatementCount, TableBase.BaseReportSummary.RowType.Standard, False)

            ' m_totalAccounts is passed as the value itself rather than read from a total row.
            reportSummary.AddSummaryRow("Total Accounts", m_totalAccounts, TableBase.BaseReportSummary.RowType.Standard)

            Dim fnAccountNumber As String = m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.Account_Number, False)

            reportSummary.AddSummaryRow(m_drAvgCostStatement, m_reportHelper.ReportField.FnTotalCharge, fnAccountNumber, TableBase.BaseReportSummary.RowType.Standard, True)
            reportSummary.AddSummaryRow(m_drAvgCostAccount, m_reportHelper.ReportField.FnTotalCharge, fnAccountNumber, TableBase.BaseReportSummary.RowType.Standard, True)

            reportSummary.AddSummaryRow(m_drAvgPaymentStatement, m_schBill.Fn(BilledHistory.Fields.Payment, False), fnAccountNumber, TableBase.BaseReportSummary.RowType.Standard, True)
            reportSummary.AddSummaryRow(m_drAvgPaymentAccount, m_schBill.Fn(BilledHistory.Fields.Payment, False), fnAccountNumber, TableBase.BaseReportSummary.RowType.Standard, True)

            ' Skips the call-charge column, which is the first entry in m_lstCallTypeColumns and
            ' was summarized above. The Call Types heading is written once, just before the first
            ' real call type.
            If m_reportHelper.ShowSeparateCallTypes Then

                Dim isFirst As Boolean = False
                If m_lstCallTypeColumns.Count > 0 Then

                    For Each dc As DataColumn In m_lstCallTypeColumns

                        If dc.ColumnName = fnCharge Then
                            Continue For
                        End If

                        If isFirst = False Then
                            isFirst = True
                            reportSummary.AddSummaryRow(String.Empty, Nothing, TableBase.BaseReportSummary.RowType.Standard)
                            reportSummary.AddSummaryRow("Call Types", Nothing, TableBase.BaseReportSummary.RowType.Bold)
                        End If

                        Dim fnTest As String = dc.ColumnName

                        ' When AddSummaryRow returns False, the count and minutes updates for that
                        ' call type are skipped.
                        If reportSummary.AddSummaryRow(m_drTotalCost, fnTest, TableBase.BaseReportSummary.RowType.Standard, True) = False Then
                            Continue For
                        End If

                        reportSummary.UpdateSummaryTotalCount(m_drTotalCount, fnTest)
                        reportSummary.UpdateSummaryTotalMinutes(m_drTotalMinutes, fnTest)

                    Next

                End If

            End If

            ' Reached only by main reports. Detail builders clear ShowSeparateVendorCharges during
            ' initialization, so m_lstVendorColumns is not read here while it is Nothing.
            If m_reportHelper.ShowSeparateVendorCharges Then
                Dim isFirst As Boolean = False
                If m_lstVendorColumns.Count > 0 Then

                    For Each dc As DataColumn In m_lstVendorColumns

                        If isFirst = False Then
                            isFirst = True
                            reportSummary.AddSummaryRow(String.Empty, Nothing, TableBase.BaseReportSummary.RowType.Standard)
                            reportSummary.AddSummaryRow("Vendor Charges", Nothing, TableBase.BaseReportSummary.RowType.Bold)
                        End If

                        Dim fnTest As String = dc.ColumnName

                        If reportSummary.AddSummaryRow(m_drTotalCost, fnTest, TableBase.BaseReportSummary.RowType.Standard, True) = False Then
                            Continue For
                        End If

                    Next

                End If

            End If

            dsResults.Tables.Add(reportSummary.Table)

            Return reportSummary.Table
        End Function

#Region "Initialization Methods"
        ''' <summary>
        ''' A value that converts to a non-empty GUID narrows the report to one account and switches
        ''' GetAccount and GetAccountSearch to direct lookup. Otherwise the template's own account
        ''' setting is left untouched.
        ''' </summary>
        Private Sub SetSelectedAccountGuid(p_modelState As ModelState)
            Dim accountGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
            If accountGuid <> Guid.Empty Then
                m_reportHelper.BillingAccountGUID = accountGuid
                m_reportHelper.QueryAccountGuidDirect = True
            End If
        End Sub

        ''' <summary>
        ''' Reorders columns only when call types or vendors are shown separately, because those
        ''' columns are appended to the end of the result table as they are found. Each call-type
        ''' column goes just before the call-charge column. All vendor columns go just before
        ''' whichever of the one-time or recurring columns comes first. Columns already placed are
        ''' skipped when reached again, and values are copied by name, so the order change does not
        ''' affect the data.
        ''' </summary>
        Private Function RearrangeResults(dtResults As DataTable) As DataTable
            If m_reportHelper.ShowSeparateVendorCharges = False AndAlso m_reportHelper.ShowSeparateCallTypes = False Then
                Return dtResults
            End If

            ' Starts False only when vendor columns are to be inserted, and turns True once they
            ' have been inserted, so they are inserted at most once.
            Dim showVendorCharges As Boolean = Not m_reportHelper.ShowSeparateVendorCharges

            'Sort appropriately
            Dim dtFinal As New DataTable
            Dim newBillHelper As New History(m_schBill, dtResults)
            Dim dcOneTime As DataColumn = dtResults.Columns(m_schBill.Fn(BilledHistory.Fields.Total_OneTime_Charge, False))
            Dim dcRecurring As DataColumn = dtResults.Columns(m_schBill.Fn(BilledHistory.Fields.Total_Recurring_Charge, False))
            Dim dcCall As DataColumn = dtResults.Columns(m_schBill.Fn(BilledHistory.Fields.Total_Call_Charge, False))
            For Each dc As DataColumn In dtResults.Columns
                If dtFinal.Columns.Contains(dc.ColumnName) Then Continue For

                If dc.ColumnName = dcCall.ColumnName Then
                    If m_reportHelper.ShowSeparateCallTypes Then
                        ' The call-charge column itself is in m_lstCallTypeColumns. Skipping it
                        ' here lets it be added after its call-type columns, at the end of this
                        ' loop pass.
                        For Each dcType In m_lstCallTypeColumns
                            'add calltype columns
                            If dcType Is dc Then Continue For
                            If dtFinal.Columns.Contains(dcType.ColumnName) Then Continue For
                            dtFinal.Columns.Add(CopyColumnForReport(dcType))
                        Next
                    End If

                ElseIf Not showVendorCharges Then

                    If dc Is dcOneTime Then
                        showVendorCharges = True
                    ElseIf dc Is dcRecurring Then
                        showVendorCharges = True
                    End If

                    If showVendorCharges Then
                        If m_reportHelper.ShowSeparateVendorCharges Then
                            For Each dcVendor In m_lstVendorColumns
                                If dcVendor.ColumnName = dc.ColumnName Then Continue For
                                If dtFinal.Columns.Contains(dcVendor.ColumnName) Then Continue For
                                dtFinal.Columns.Add(CopyColumnForReport(dcVendor))

                            Next
                        End If
                    End If

                End If

                If dtFinal.Columns.Contains(dc.ColumnName) Then Continue For
                dtFinal.Columns.Add(CopyColumnForReport(dc))

            Next

            ' All rows, including the total rows already appended, are copied in their original
            ' order.
            For Each dr As DataRow In dtResults.Rows
                Dim drNew As DataRow = dtFinal.NewRow
                For Each dc As DataColumn In dtResults.Columns
                    drNew(dc.ColumnName) = dr(dc)
                Next
                dtFinal.Rows.Add(drNew)
            Next

            dtFinal.AcceptChanges()

            Return dtFinal
        End Function

        ''' <summary>
        ''' Order matters. The unofficial flag is read first, because the bill-total field list and
        ''' the captions depend on it. Call info is set up before the result table is created,
        ''' because detail builders read call-helper field names while adding bill columns. The
        ''' call-charge column is captured after the table exists, and the total rows are created
        ''' last, from the finished table.
        ''' </summary>
        Protected Overridable Function InitializeReportData(p_modelState As ModelState) As DataTable
            Dim ds As DataSet = CType(p_modelState.HashTable("BillingReportTemplate"), DataSet)
            If ds.Tables.Contains("BillingReportTemplate") Then
                If ds.Tables("BillingReportTemplate").Rows.Count > 0 Then
                    ' Only the first template row is read. When the table or row is absent,
                    ' m_Unofficial keeps its current value.
                    m_Unofficial = CBool(ds.Tables("BillingReportTemplate").Rows(0)(Schema.BillingReportTemplate.AdditionalFields.IncludeUnofficialLines.ToString))
                End If
            End If

            m_schAccount = New Schema.View.AccountConsolidatedList
            m_dtAccount = GetAccount()

            m_schBill = New Schema.BilledHistory
            m_dtTotal = GetBillTotal()
            ' The query returns one grouped row per account, so a dictionary keyed by account GUID
            ' gives a direct lookup while iterating accounts.
            m_dictTotal = ADOMod.TransferDataTableToDictionary(m_dtTotal, m_schBill.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False))

            m_billHelper = GetBillRecord()
            m_dictBills = Unique.Utilities.ADOMod.TransferDataTableToDictionaryByGroup(m_billHelper.Table, m_schBill.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False))

            Dim callRecSearchGroup As New Group(SearchOperator.[And])
            If p_modelState.HashTable.Contains("SearchGroup") Then
                callRecSearchGroup = CType(p_modelState.HashTable("SearchGroup"), Group)
            End If

            Me.InitializeCallTypeInfo(callRecSearchGroup)

            Dim dtResult As DataTable = Me.CreateResultsTable(m_dtTotal)

            Me.InitializeCallTypeInfo_AfterResultsInit(dtResult)
            Me.InitializeVendorInfo(dtResult, p_modelState)

            Me.CreateTotalAndAverageRows(dtResult)

            Return dtResult
        End Function

        Private Sub CreateTotalAndAverageRows(dtResult As DataTable)
            Dim fnAccountNumber As String = m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.Account_Number, False)

            Me.CreateTotalAndAverageRows_DoCreate(dtResult, fnAccountNumber)

        End Sub

        ''' <summary>
        ''' Creates the five total and average rows every report has; the revenue builder overrides
        ''' this to add payment rows and per-statement and per-account rows. The rows are detached,
        ''' so nothing shows in the table until finalization adds them.
        ''' </summary>
        Protected Overridable Sub CreateTotalAndAverageRows_DoCreate(dtResult As DataTable, fnAccountNumber As String)

            m_drTotalCost = Me.CreateTotalRow(dtResult, fnAccountNumber, "Total Charges")
            m_drTotalCount = Me.CreateTotalRow(dtResult, fnAccountNumber, "Total Count")
            m_drTotalMinutes = Me.CreateTotalRow(dtResult, fnAccountNumber, "Total Call Duration")
            m_drAvgMinutes = Me.CreateTotalRow(dtResult, fnAccountNumber, "Average Call Duration")
            m_drAvgCostMinute = Me.CreateTotalRow(dtResult, fnAccountNumber, "Average Cost per Minute")

        End Sub

        ''' <summary>
        ''' For Total_Only reports a blank row is appended first. It has no account GUID, so
        ''' BuildReport_AddSubTotalTable picks it up together with the total rows after it.
        ''' </summary>
        Private Sub FinalizeTotalAndAverageRows(dtResult As DataTable)
            If m_reportHelper.ReportDetail = TableBase.BaseReportTemplate.ReportDetail.Total_Only Then
                dtResult.Rows.Add(dtResult.NewRow)
            End If

            If m_reportHelper.IncludeTotal Then
                FinalizeTotalAndAverageRows_DoTotalRows(dtResult)
            End If

        End Sub

        ''' <summary>
        ''' Rounds and appends the total rows, then derives the averages from those rounded totals,
        ''' column by column over the call-type columns. Cost per minute divides the cost row by the
        ''' minutes row: 30.00 of call charges over 120 minutes gives 0.25. Average duration divides
        ''' minutes by counts: 120 minutes over 40 calls gives 3. The precision for minutes comes
        ''' from a system setting.
        ''' </summary>
        Protected Overridable Sub FinalizeTotalAndAverageRows_DoTotalRows(dtResult As DataTable)
            Dim maint As New Maintenance
            Dim precisionForMinutesSummary As Integer = CInt(maint.GetSystemSettingByName("Precision for Minutes Summary in Billing Reports"))

            Me.FinalizeTotalAndAverageRows_AddRow(dtResult, m_drTotalCost)
            If m_drTotalPayment IsNot Nothing Then
                Me.FinalizeTotalAndAverageRows_AddRow(dtResult, m_drTotalPayment)
            End If
            Me.FinalizeTotalAndAverageRows_AddRow(dtResult, m_drTotalCount, True)
            Me.FinalizeTotalAndAverageRows_AddRow(dtResult, m_drTotalMinutes, precision:=precisionForMinutesSummary)

            Me.GenerateAverage(m_drTotalMinutes, m_drTotalCost, m_drAvgCostMinute, m_lstCallTypeColumns)
            Me.GenerateAverage(m_drTotalCount, m_drTotalMinutes, m_drAvgMinutes, m_lstCallTypeColumns)

            Me.FinalizeTotalAndAverageRows_AddRow(dtResult, m_drAvgCostMinute)
            Me.FinalizeTotalAndAverageRows_AddRow(dtResult, m_drAvgMinutes, precision:=precisionForMinutesSummary)

        End Sub

        ''' <summary>
        ''' Rounds every numeric cell of the row in place before adding it. Count rows are cut down
        ''' with Int, so 7.9 becomes 7. Other Decimal and Double cells go through RoundToDecimal at
        ''' the given precision, so 12.34567 at precision 4 becomes 12.3457. Null cells are skipped,
        ''' and a zero at precision 0 is written as 0 directly.
        ''' </summary>
        Protected Sub FinalizeTotalAndAverageRows_AddRow(dtResult As DataTable, drItem As DataRow, Optional isCount As Boolean = False, Optional precision As Integer = 4)

            'rounding EDGE-20136
            For Each dc As DataColumn In drItem.Table.Columns
                If drItem.IsNull(dc) Then Continue For

                If dc.DataType Is GetType(Decimal) Then
                    Dim d_value As Decimal = DirectCast(drItem(dc), Decimal)

                    If isCount Then
                        drItem(dc) = Int(d_value)
                    Else

                        If d_value = 0 AndAlso precision = 0 Then
                            drItem(dc) = 0
                        Else
                            drItem(dc) = RoundToDecimal(d_value, precision)
                        End If

                    End If

                ElseIf dc.DataType Is GetType(Double) Then
                    Dim dbl_value As Double = DirectCast(drItem(dc), Double)

                    If isCount Then
                        drItem(dc) = Int(dbl_value)
                    Else
                        If dbl_value = 0 AndAlso precision = 0 Then
                            drItem(dc) = 0
                        Else
                            drItem(dc) = RoundToDecimal(dbl_value, precision)
                        End If
                    End If

                End If

            Next

            FinalizeTotalAndAverageRows_AddRow_DoAdd(dtResult, drItem)


        End Sub


        ''' <summary>
        ''' A row created from dtResult is added as it is. If dtResult has been replaced, as in the
        ''' rollup-organization report, a new row is made and values are copied for matching column
        ''' names only.
        ''' </summary>
        Private Sub FinalizeTotalAndAverageRows_AddRow_DoAdd(dtResult As DataTable, drItem As DataRow)
            If drItem.Table Is dtResult Then
                dtResult.Rows.Add(drItem)
                Exit Sub
            End If

            Dim drAdd As DataRow = dtResult.NewRow
            For Each dc As DataColumn In drItem.Table.Columns
                If dtResult.Columns.Contains(dc.ColumnName) = False Then
                    Continue For
                End If
                drAdd(dc.ColumnName) = drItem(dc)
            Next

            dtResult.Rows.Add(drAdd)
        End Sub

        ''' <summary>
        ''' Column order in the result is account columns, then report-type columns, then bill-total
        ''' columns; captions are cleaned after all columns exist.
        ''' </summary>
        Private Function CreateResultsTable(dtBill As DataTable) As DataTable
            Dim dtResult As New DataTable(dtBill.TableName)

            Me.CreateResultsTable_AddAccountColumns(dtResult)
            Me.CreateResultsTable_AddColumnsByReportType(dtResult)
            Me.CreateResultsTable_AddBillColumns(dtResult, dtBill)
            Me.RemoveUnderscoresFromDataTableCaption(dtResult)

            Me.UpdateCaptionsFromNonMission(dtResult)

            Return dtResult
        End Function

        Private Sub CreateResultsTable_AddAccountColumns(dtResult As DataTable)
            For Each dc As DataColumn In m_dtAccount.Columns
                Dim dcNew As DataColumn = Me.CopyColumnForReport(dc)
                dtResult.Columns.Add(dcNew)
            Next
        End Sub

        Private Sub CreateResultsTable_AddBillColumns(dtResult As DataTable, dtBill As DataTable)
            'We want all columns except the account key column from the bill table
            Dim fnBillingAccountGUID As String = m_schBill.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False)
            For Each dc As DataColumn In dtBill.Columns

                If dc.ColumnName = fnBillingAccountGUID Then Continue For
                Me.CreateResultsTable_AddBillColumns_AddColumn(dtResult, dc)

            Next
        End Sub

        ''' <summary>
        ''' Overridable so detail builders can insert extra columns right after a given bill column.
        ''' </summary>
        Protected Overridable Sub CreateResultsTable_AddBillColumns_AddColumn(dtResult As DataTable, dcBill As DataColumn)
            Dim dc As DataColumn = Me.CopyColumnForReport(dcBill)
            dtResult.Columns.Add(dc)
        End Sub

        ''' <summary>
        ''' Turns underscores into spaces, so a caption such as Total_Call_Charge reads Total Call
        ''' Charge.
        ''' </summary>
        Private Sub RemoveUnderscoresFromDataTableCaption(dt As DataTable)
            For Each dc As DataColumn In dt.Columns
                dc.Caption = Replace(dc.Caption, "_", Space(1))
            Next
        End Sub

        ''' <summary>
        ''' Relabels the charge columns. With unofficial lines the plain labels are used; otherwise
        ''' the Reimbursable labels are used and the total column is captioned Grand Total.
        ''' </summary>
        Private Sub UpdateCaptionsFromNonMission(dtResult As DataTable)
            If m_Unofficial Then
                SetColumnCaptionIfColumnExists(dtResult, Schema.BilledHistory.Fields.Total_OneTime_Charge.ToString, "One-Time Charge")
                SetColumnCaptionIfColumnExists(dtResult, Schema.BilledHistory.Fields.Total_Recurring_Charge.ToString, "Recurring Charge")
                SetColumnCaptionIfColumnExists(dtResult, Schema.BilledHistory.Fields.Total_Call_Charge.ToString, "Call Charge")

            Else
                SetColumnCaptionIfColumnExists(dtResult, Schema.BilledHistory.Fields.Total_OneTime_Charge.ToString, "Reimbursable One-Time Charge")
                SetColumnCaptionIfColumnExists(dtResult, Schema.BilledHistory.Fields.Total_Recurring_Charge.ToString, "Reimbursable Recurring Charge")
                SetColumnCaptionIfColumnExists(dtResult, Schema.BilledHistory.Fields.Total_Call_Charge.ToString, "Reimbursable Call Charge")
                SetColumnCaptionIfColumnExists(dtResult, m_reportHelper.ReportField.FnTotalCharge, "Grand Total")
            End If

        End Sub

        ''' <summary>
        ''' Returns True only for Selected_Organization_Only scope with an organization set and a
        ''' call helper that carries an organization GUID. When the helper has no organization, a
        ''' warning is added to the report model state and False is returned, so the filter applies
        ''' only at account level. Each command that calls this can add its own warning.
        ''' </summary>
        Protected Function ShouldFilterByOrgDirect() As Boolean
            If m_reportHelper.OrganizationLimitScope = DTO.Table.BillingReportTemplate.OrgLimitScope.Selected_Organization_Only Then
                If m_callHelper.HasOrgGuid = False Then
                    AddWarningToModelState(m_generateHelper.ReportModelState, "Note: Organization cannot be filtered to this level for this report type because organization is not included in this report.  Organization filter was applied only at the account level.")
                    Return False
                End If

                If m_reportHelper.OrganizationGUID <> Guid.Empty Then
                    Return True
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Must run before CreateResultsTable. The call helper is created first because the command
        ''' builder reads its names. The command is then run once with Guid.Empty, and the helper is
        ''' bound to the resulting table, which has the call query's columns.
        ''' </summary>
        Private Sub InitializeCallTypeInfo(callRecSearchGroup As Group)
            m_lstCallTypeColumns = New List(Of DataColumn)

            m_callHelper = Me.CreateCallHelper
            m_SearchGroup = callRecSearchGroup

            m_dbCmdCallsByType = Me.GetCallDataCommand
            Dim dtResult As DataTable = Me.GetCallData(Guid.Empty)

            m_callHelper.Table = dtResult

        End Sub

        Private Sub InitializeCallTypeInfo_AfterResultsInit(dtResult As DataTable)
            m_dcTotalCallCharge = dtResult.Columns(m_schBill.Fn(BilledHistory.Fields.Total_Call_Charge, False))

            m_lstCallTypeColumns.Add(Me.m_dcTotalCallCharge)

        End Sub

        ''' <summary>
        ''' Reuses the prepared command by writing the billed-history GUID into parameter 0. This
        ''' relies on the billed-history condition being the first parameter the builder emits.
        ''' </summary>
        Protected Function GetCallData(billedHistoryGuid As Guid) As DataTable
            m_dbCmdCallsByType.Parameters(0).Value = billedHistoryGuid

            Dim dtCall As DataTable = Me.m_helperDAO.FillDataTable(m_dbCmdCallsByType, m_callHelper.TableName, False, False)

            Return dtCall
        End Function

        Private Function GetCallDataCommand() As Data.Common.DbCommand
            Return GetCallDataCommandBuilder.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' Builds SELECT * over the call table. The billed-history placeholder condition comes
        ''' first. When zero-cost lines are excluded, an Or group requiring a non-zero cost or
        ''' mission cost is added. Then come the remaining items of m_SearchGroup and an optional
        ''' organization condition.
        ''' </summary>
        Private Function GetCallDataCommandBuilder() As DAOHelper.DAOCommandBuilder
            Dim getDataCB As New DAOHelper.DAOCommandBuilder(m_helperDAO)
            getDataCB.AddRawSQLText("SELECT * FROM ")
            getDataCB.AddRawSQLText(m_callHelper.TableName)

            Dim defaultSearchGroup As New Group(SearchOperator.[And])
            Dim defaultSearchGroup_And As New Group(SearchOperator.[And])
            defaultSearchGroup_And.AddItemToSearch(New Unique.Utilities.Search.Item(m_callHelper.FnBilledHistoryGuid,
                                                                                    "=", Guid.Empty, DbType.Guid, "", SimpleSqlFunctionType.None))
            defaultSearchGroup.AddGroupToSearch(defaultSearchGroup_And)

            'If we need to filter call costs to zero, let's add to search that totals costs are not zero.
            Dim defaultSearchGroup_Or As New Group(SearchOperator.[Or])
            If m_reportHelper.ExcludeZeroCost Then
                defaultSearchGroup_Or.AddItemToSearch(New Unique.Utilities.Search.Item(m_callHelper.FnCost, "<>", 0, DbType.Decimal, "", SimpleSqlFunctionType.None))
                defaultSearchGroup_Or.AddItemToSearch(New Unique.Utilities.Search.Item(m_callHelper.FnMissionCost, "<>", 0, DbType.Decimal, "", SimpleSqlFunctionType.None))

                defaultSearchGroup.AddGroupToSearch(defaultSearchGroup_Or)
                'Also add remaining search items
                'setting to 1 because we already filtered on cost column
                If m_SearchGroup.Items.Count > 1 Then GetCallDataCommandBuilder_AddSearchGroup(defaultSearchGroup, 1)
            Else
                'add remaining search items
                If m_SearchGroup.Items.Count > 0 Then GetCallDataCommandBuilder_AddSearchGroup(defaultSearchGroup, 0)
            End If

            If ShouldFilterByOrgDirect() Then
                defaultSearchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_callHelper.FnOrgGUID, "=", m_reportHelper.OrganizationGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
            End If

            getDataCB.AddWhereClauseFromSearchGroup(defaultSearchGroup, True)

            Return getDataCB

        End Function
        ''' <summary>
        ''' Appends m_SearchGroup items from startpos to the end; startpos 1 leaves out the first
        ''' item.
        ''' </summary>
        Private Sub GetCallDataCommandBuilder_AddSearchGroup(ByRef defaultSearchGroup As Group, startpos As Integer)
            For i = startpos To m_SearchGroup.Items.Count - 1
                defaultSearchGroup.AddItemToSearch(m_SearchGroup.Items(i))
            Next
        End Sub

        Private Sub InitializeVendorInfo(dtResult As DataTable, p_modelState As ModelState)
            If Not m_reportHelper.ShowSeparateVendorCharges Then
                Exit Sub
            End If

            Me.InitializeVendorInfo_DoInit(dtResult, p_modelState)
        End Sub
#End Region

#Region "Account"
        ''' <summary>
        ''' Selects distinct account GUID and account-number pairs, ordered by account number. With
        ''' direct lookup the max page argument is 1 and the organization and TCO filters are
        ''' skipped; otherwise those filters remove rows after the query.
        ''' </summary>
        Private Function GetAccount() As DataTable
            Dim andGroup As Group = GetAccountSearch()

            'Sorting and Distinct Accounts by Account Number
            Dim fn As String = m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.Account_Number, False)

            Dim strSort As String = " ORDER BY " & fn
            Dim strSelect As String = " DISTINCT " & m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.GUID, False) & "," & fn

            Dim maxPage As Integer = 0
            If m_reportHelper.QueryAccountGuidDirect Then
                maxPage = 1
            End If

            Dim dt As DataTable
            ' The overload that takes a search group is used only when GetAccountSearch produced
            ' at least one condition.
            If andGroup.HasItems Then
                dt = Me.DoSelectWithoutDisplay(m_schAccount.ViewName, andGroup, False, strSort, maxPage, strSelect, Nothing, False, False)
            Else
                dt = Me.DoSelectWithoutDisplay(m_schAccount.ViewName, False, strSort, maxPage, strSelect, Nothing, False)

            End If

            If Not m_reportHelper.QueryAccountGuidDirect Then

                If m_reportHelper.OrganizationGUID <> Guid.Empty Then
                    GetAccount_FilterByOrganization(dt, True)
                End If

                If m_reportHelper.TCOGuid <> Guid.Empty Then
                    GetAccount_FilterByTCO(dt)
                End If
            End If

            Return dt
        End Function

        ''' <summary>
        ''' Builds the And group for accounts. With direct lookup it returns after the GUID
        ''' condition alone, so the type, mission, category and privilege conditions apply only when
        ''' no account is requested directly. For MissionFunded, Both adds no condition, Yes
        ''' requires True and No requires False.
        ''' </summary>
        Private Function GetAccountSearch() As Group
            Dim andGroup As New Group(SearchOperator.[And])
            If m_reportHelper.BillingAccountGUID <> Guid.Empty Then
                andGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.GUID, True),
                                                                          "=", "SearchAccountGuid", m_reportHelper.BillingAccountGUID, DbType.Guid, "", SimpleSqlFunctionType.None))

                If m_reportHelper.QueryAccountGuidDirect Then
                    Return andGroup
                End If

            End If

            If m_reportHelper.ExcludeOfficial Then
                andGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.Account_Type,
                                                                                          False), "<>", m_schAccount.AccountTypeAsByte(Schema.BillingAccount.Account_Type.Official), DbType.Byte, "", SimpleSqlFunctionType.None))
            End If

            If m_reportHelper.ExcludeUnofficial Then
                andGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.Account_Type,
                                                                                          False), "<>", m_schAccount.AccountTypeAsByte(Schema.BillingAccount.Account_Type.Unofficial), DbType.Byte, "", SimpleSqlFunctionType.None))
            End If

            If m_reportHelper.MissionFunded <> DTO.Table.BillingReportTemplate.YesNoBoth.Both Then
                Dim bIsMissionFunded As Boolean = (m_reportHelper.MissionFunded = DTO.Table.BillingReportTemplate.YesNoBoth.Yes)

                andGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.Mission_Funded, False),
                                                                          "=", bIsMissionFunded, DbType.Boolean, "", SimpleSqlFunctionType.None))

            End If

            If m_reportHelper.AccountCategoryGUID <> Guid.Empty Then
                Dim Field As Schema.View.AccountConsolidatedList.Fields = Schema.View.AccountConsolidatedList.Fields.CategoryGUID
                andGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schAccount.Fn(Field, True), "=", m_schAccount.Fn(Field, False), m_reportHelper.AccountCategoryGUID, DbType.Guid, "", SimpleSqlFunctionType.None))

            End If

            GetAccountSearch_AddLimitByDataPrivilegeFiltersIfNeeded(andGroup)

            Return andGroup
        End Function

        ''' <summary>
        ''' Adds the data-privilege limits as one Or group. An account qualifies through ownership,
        ''' or by meeting every site, organization and account limit together, since those three are
        ''' combined with And in a subgroup. Empty groups are not added, so a user with no limits
        ''' adds nothing.
        ''' </summary>
        Private Sub GetAccountSearch_AddLimitByDataPrivilegeFiltersIfNeeded(mainSearchGroup As Group)
            Dim defaultsearchAndCustomSearchGroup As New Search.Group(Search.SearchOperator.Or)

            If m_UserPrivs.IsLimitedByOwnership Then
                defaultsearchAndCustomSearchGroup.AddGroupToSearch(
                    m_UserPrivs.LimitByOwnershipAddSearch(m_schAccount.ViewName, m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.SubscriberGUID, False),
                                                          m_schAccount.ViewFieldItem(Schema.View.AccountConsolidatedList.Fields.TCOGuid)))
            End If

            Dim defaultSearchGroupSub_Or As New Search.Group(Search.SearchOperator.And)

            If m_UserPrivs.IsLimitedBySite Then
                defaultSearchGroupSub_Or.AddGroupToSearch(m_UserPrivs.LimitBySiteAddSearch(m_schAccount.ViewName, m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.SiteGUID, False), False))
            End If

            If m_UserPrivs.IsLimitedByOrg Then
                defaultSearchGroupSub_Or.AddGroupToSearch(m_UserPrivs.LimitByOrgAddSearch(m_schAccount.ViewName, m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.OrgGUID, False)))
            End If

            If m_UserPrivs.IsLimitedByAccount Then
                defaultSearchGroupSub_Or.AddGroupToSearch(m_UserPrivs.LimitByAccountAddSearch(m_schAccount.ViewName, m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.GUID, False)))
            End If


            If defaultSearchGroupSub_Or.Groups.Count > 0 Then
                defaultsearchAndCustomSearchGroup.AddGroupToSearch(defaultSearchGroupSub_Or)
            End If

            If defaultsearchAndCustomSearchGroup.Groups.Count > 0 Then
                mainSearchGroup.AddGroupToSearch(defaultsearchAndCustomSearchGroup)
            End If

        End Sub

        ''' <summary>
        ''' Keeps only accounts that appear in the TCO-resolved view for the template's TCO GUID;
        ''' the GUID list is de-duplicated before the accounts are filtered.
        ''' </summary>
        Private Sub GetAccount_FilterByTCO(dtAccount As DataTable)
            'Get list of accounts for the given TCO
            Dim accountTCO As New Schema.View.AccountTCOResolved
            Dim lstBAC As New List(Of Guid)
            Dim tcoGuid As Guid = m_reportHelper.TCOGuid

            Dim ItemTCO As New Unique.Utilities.Search.Item(accountTCO.Fn(Schema.View.AccountTCOResolved.Fields.TCOGuid, False), "=", tcoGuid, DbType.Guid, "", SimpleSqlFunctionType.None)
            Dim fnBacGuid As String = accountTCO.Fn(Schema.View.AccountTCOResolved.Fields.GUID, False)
            Dim dtQuery As DataTable = MyBase.DoSelectWithoutDisplay(accountTCO.ViewName, ItemTCO, False, Nothing, 0, fnBacGuid, Nothing, False)

            Dim fnBACPos As Integer = dtQuery.Columns(fnBacGuid).Ordinal
            For Each dr As DataRow In dtQuery.Rows
                'Take the guid for this row and add it to the list of accounts
                Dim lookupGuid As Guid = CType(dr(fnBACPos), Guid)
                If lstBAC.Contains(lookupGuid) = False Then
                    lstBAC.Add(lookupGuid)
                End If
            Next

            GetAccount_RemoveAccountsNotInList(dtAccount, lstBAC)

        End Sub

        ''' <summary>
        ''' Keeps only accounts directly associated with the template's organization through the
        ''' account-organization table.
        ''' </summary>
        Private Sub GetAccount_FilterByOrganization(dtAccount As DataTable, includeSubOrgs As Boolean)
            Dim schOrg As New OrgData
            Dim lstBAC As New List(Of Guid)
            Dim orgGuid As Guid = m_reportHelper.OrganizationGUID

            GetAccount_FilterByOrganization_UpdateFilterList(orgGuid, schOrg, lstBAC, includeSubOrgs)

            GetAccount_RemoveAccountsNotInList(dtAccount, lstBAC)

        End Sub

        Private Sub GetAccount_FilterByOrganization_AddSubOrgs(orgGuid As Guid, lstBAC As List(Of Guid),
                                                               schOrg As OrgData, schAssoc As Schema.BillingAccountOrgAssoc,
                                                               dbCmdAssoc As Data.Common.DbCommand, includeSubOrgs As Boolean)

            ' Writes the organization GUID into parameter 0, then adds each associated account
            ' GUID to the list once.
            dbCmdAssoc.Parameters(0).Value = orgGuid

            Dim dtAssoc As DataTable = m_helperDAO.FillDataTable(dbCmdAssoc, schAssoc.TableName, False, False)

            Dim posBAC As Integer = dtAssoc.Columns(schAssoc.Fn(Schema.BillingAccountOrgAssoc.Fields.BillingAccountGUID, False)).Ordinal
            For Each dr As DataRow In dtAssoc.Rows
                Dim lookupGuid As Guid = CType(dr(posBAC), Guid)
                If lstBAC.Contains(lookupGuid) = False Then
                    lstBAC.Add(lookupGuid)
                End If
            Next

            If Not includeSubOrgs Then
                Exit Sub
            End If

        End Sub

        ''' <summary>
        ''' Builds a one-condition SELECT of account GUIDs for an organization; the caller writes
        ''' the organization into parameter 0 again before running it.
        ''' </summary>
        Private Sub GetAccount_FilterByOrganization_UpdateFilterList(orgGuid As Guid, schOrg As OrgData,
                                                                     lstBAC As List(Of Guid), includeSubOrgs As Boolean)
            Dim schAssoc As New Schema.BillingAccountOrgAssoc

            Dim cbAssoc As New DAOHelper.DAOCommandBuilder(m_helperDAO)
            cbAssoc.AddRawSQLText("SELECT ")
            cbAssoc.AddRawSQLText(schAssoc.Fn(Schema.BillingAccountOrgAssoc.Fields.BillingAccountGUID, False))
            cbAssoc.AddRawSQLText(" FROM ")
            cbAssoc.AddRawSQLText(schAssoc.TableName)
            cbAssoc.AddRawSQLText(" WHERE ")
            cbAssoc.AddSQLExpression(schAssoc.Fn(Schema.BillingAccountOrgAssoc.Fields.OrganizationGUID, False), "=", orgGuid, DbType.Guid)

            Dim dbCmdAssoc As Data.Common.DbCommand = cbAssoc.BuildDbCommand(True)

            GetAccount_FilterByOrganization_AddSubOrgs(orgGuid, lstBAC, schOrg, schAssoc, dbCmdAssoc, includeSubOrgs)
        End Sub
        ''' <summary>
        ''' Relies on the rows being unchanged after the fill, so that Delete only marks them and
        ''' the For Each over Rows is not disturbed; AcceptChanges then removes the marked rows. An
        ''' empty list removes every account.
        ''' </summary>
        Private Sub GetAccount_RemoveAccountsNotInList(dtAccount As DataTable, lstBAC As List(Of Guid))
            'Go through each account and if not in the list, then remove it.
            'Get position of accountguid column
            Dim pos As Integer = dtAccount.Columns(m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.GUID, False)).Ordinal
            For Each dr As DataRow In dtAccount.Rows
                Dim accountGuid As Guid = CType(dr(pos), Guid)
                If lstBAC.Contains(accountGuid) = False Then
                    dr.Delete()
                End If
            Next
            dtAccount.AcceptChanges()
        End Sub

#End Region

#Region "Bill"

        ''' <summary>
        ''' Loads each billed-history row's GUID and account GUID, using the same search as the
        ''' totals. The rows are wrapped in a History helper so CurrentRow and Guid can be used for
        ''' each bill.
        ''' </summary>
        Private Function GetBillRecord() As History
            Dim billSearch As Group = Me.GetBillSearch

            Dim dtBill As DataTable = GetBillRecord_GetTable(billSearch)

            Return New History(m_schBill, dtBill)
        End Function

        ''' <summary>
        ''' Both fields are qualified with the table name through SqlFieldNameAs, and no ordering is
        ''' requested.
        ''' </summary>
        Private Function GetBillRecord_GetTable(billSearch As Group) As DataTable
            Dim fnGuid As String = m_schBill.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False)
            Dim fnBilledHistoryGuid As String = m_schBill.Fn(Schema.BilledHistory.Fields.GUID, False)

            Dim orderBy = String.Empty
            Dim fieldList = ADOMod.SqlFieldNameAs(fnBilledHistoryGuid, m_schBill.TableName) & "," & ADOMod.SqlFieldNameAs(fnGuid, m_schBill.TableName)

            Dim dtBill As DataTable = GetBillTableExecute(billSearch, orderBy, fieldList)
            Return dtBill
        End Function

        Private Function GetBillTotal() As DataTable
            Dim billSearch As Group = Me.GetBillSearch

            Dim dtTotal As DataTable = GetBillTotal_GetTable(billSearch)

            Return dtTotal
        End Function

        ''' <summary>
        ''' Groups the sums by account GUID. The select list comes from the subclass and must
        ''' contain the account GUID plus aggregate expressions only.
        ''' </summary>
        Private Function GetBillTotal_GetTable(billSearch As Group) As DataTable
            Dim fnGuid As String = m_schBill.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False)

            Dim orderBy = " ORDER BY " & fnGuid
            Dim groupBy = " GROUP BY " & fnGuid
            Dim fieldList = GetBillTotal_GetTable_BuildFieldList()


            Dim dtTotal As DataTable = GetBillTableExecute(billSearch, orderBy, fieldList, groupBy)

            Return dtTotal
        End Function

        ''' <summary>
        ''' Assembles SELECT, then WHERE from the search group, then GROUP BY and ORDER BY, in that
        ''' order. It uses its own DAOHelper rather than m_helperDAO.
        ''' </summary>
        Private Function GetBillTableExecute(billSearch As Group, orderBy As String, fieldList As String, Optional groupBy As String = Nothing) As DataTable
            Dim helpDAO As New DAOHelper(Nothing, Nothing, Nothing)

            Dim cbResults As New DAOHelper.DAOCommandBuilder(helpDAO)
            cbResults.AddRawSQLText("SELECT ")
            cbResults.AddRawSQLText(fieldList)
            cbResults.AddRawSQLText(" FROM ")
            cbResults.AddRawSQLText(m_schBill.TableName)

            cbResults.AddWhereClauseFromSearchGroup(billSearch, True)
            cbResults.AddRawSQLText(groupBy)
            cbResults.AddRawSQLText(orderBy)

            Dim dbCmd As Data.Common.DbCommand = cbResults.BuildDbCommand(True)
            Dim dtBill As DataTable = helpDAO.FillDataTable(dbCmd, m_schBill.TableName, False, False)

            Return dtBill

        End Function

        ''' <summary>
        ''' A specific billed-history GUID overrides every other bill filter. Otherwise a bill
        ''' matches when its Bill_To_Date falls in the inclusive range; when a fiscal year is given
        ''' (blank after trimming means any year) the year must also match. When zero-cost bills are
        ''' excluded, at least one charge must also be non-zero.
        ''' </summary>
        Private Function GetBillSearch() As Group
            Dim dateSearch As New Group(SearchOperator.And)
            If m_reportHelper.BilledHistoryGUID <> Guid.Empty Then
                dateSearch.AddItemToSearch(New Unique.Utilities.Search.Item(m_schBill.Fn(Schema.BilledHistory.Fields.GUID, True),
                                                                            "=", "BilledHistoryGUIDParameter", m_reportHelper.BilledHistoryGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
                Return dateSearch
            End If

            'Bill between dates
            Dim dtm As Date = m_reportHelper.StartBillingEndDate
            Dim dtm2 As Date = m_reportHelper.EndBillingEndDate

            Dim fnEndDate As String = m_schBill.Fn(Schema.BilledHistory.Fields.Bill_To_Date, False)
            dateSearch.AddItemToSearch(New Unique.Utilities.Search.Item(fnEndDate, ">=", dtm, DbType.Date, "", SimpleSqlFunctionType.None))
            dateSearch.AddItemToSearch(New Unique.Utilities.Search.Item(fnEndDate, "<=", dtm2, DbType.Date, "", SimpleSqlFunctionType.None))

            Dim mmrFiscalYear As String = m_reportHelper.FiscalYear.Trim()
            If mmrFiscalYear <> String.Empty Then
                dateSearch.AddItemToSearch(New Unique.Utilities.Search.Item(m_schBill.Fn(Schema.BilledHistory.Fields.Fiscal_Year, False), "=", mmrFiscalYear, DbType.String, "", SimpleSqlFunctionType.None))
            End If

            If m_reportHelper.ExcludeZeroCost Then
                Dim searchGroup As Group = Me.GetBillSearch_GetZeroCostBillSearch

                dateSearch.AddGroupToSearch(searchGroup)
            End If

            Return dateSearch
        End Function

        ''' <summary>
        ''' Or group: a bill passes when any charge column is non-zero, so a bill with 0 one-time, 0
        ''' recurring, 5 call and 0 other charges is kept. The revenue builder adds Payment to this
        ''' group.
        ''' </summary>
        Protected Overridable Function GetBillSearch_GetZeroCostBillSearch() As Group
            Dim searchGroup As New Group(SearchOperator.[Or])
            searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schBill.Fn(Schema.BilledHistory.Fields.Total_OneTime_Charge, False), "<>", 0, DbType.Decimal, "", SimpleSqlFunctionType.None))
            searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schBill.Fn(Schema.BilledHistory.Fields.Total_Recurring_Charge, False), "<>", 0, DbType.Decimal, "", SimpleSqlFunctionType.None))
            searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schBill.Fn(Schema.BilledHistory.Fields.Total_Call_Charge, False), "<>", 0, DbType.Decimal, "", SimpleSqlFunctionType.None))
            searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schBill.Fn(Schema.BilledHistory.Fields.OtherCharge, False), "<>", 0, DbType.Decimal, "", SimpleSqlFunctionType.None))

            Return searchGroup
        End Function

#End Region

#Region "Utilities"

        ''' <summary>
        ''' Adds incrementValue to the named column of drTotal. The first time a name is seen, it
        ''' creates a nullable currency Decimal column on the row's table and records it in
        ''' lstExistingColumns. Call types and vendor names become column names this way. A null
        ''' cell counts as 0.
        ''' </summary>
        Protected Sub UpdateFieldTotal(fieldName As String, drTotal As DataRow, incrementValue As Decimal, lstExistingColumns As List(Of DataColumn))
            Dim dCol As DataColumn
            If drTotal.Table.Columns.Contains(fieldName) Then
                dCol = drTotal.Table.Columns(fieldName)
            Else
                dCol = drTotal.Table.Columns.Add(fieldName, GetType(Decimal))
                dCol.AllowDBNull = True
                Properties.ColumnDataFormat(dCol) = Binding.ADONet.Properties.DataFormat.Currency

                lstExistingColumns.Add(dCol)
            End If

            Dim totalValue As Decimal = ConvHelper.TryDecimal(drTotal(dCol), 0)
            drTotal(dCol) = totalValue + incrementValue

        End Sub

        ''' <summary>
        ''' Copies name, type, caption and every extended property, which is where display formats
        ''' are stored. Nulls are always allowed, so total and blank rows can leave cells empty.
        ''' </summary>
        Protected Function CopyColumnForReport(dcOriginal As DataColumn) As DataColumn
            Dim dcResult As DataColumn = New DataColumn(dcOriginal.ColumnName, dcOriginal.DataType)
            dcResult.AllowDBNull = True
            dcResult.Caption = dcOriginal.Caption

            For Each o As Object In dcOriginal.ExtendedProperties
                Dim de As DictionaryEntry = CType(o, DictionaryEntry)
                dcResult.ExtendedProperties(de.Key) = de.Value
            Next
            Return dcResult
        End Function

        ''' <summary>
        ''' Returns a detached row with only its label set; the caller keeps it until finalization
        ''' adds it.
        ''' </summary>
        Protected Function CreateTotalRow(dtResult As DataTable, fnNameColumn As String, rowName As String) As DataRow
            Dim dr As DataRow = dtResult.NewRow
            dr(fnNameColumn) = rowName
            Return dr
        End Function

        ''' <summary>
        ''' Adds every column of drTotal's table from drOriginal, matched by name, except excluded
        ''' columns. With includeIntegers False, only Double and Decimal columns are summed, so
        ''' integer counts such as the statement count stay out of the cost row.
        ''' </summary>
        Protected Sub IncrementTotals(drOriginal As DataRow, drTotal As DataRow, includeIntegers As Boolean, Optional lstExcludeColumn As List(Of DataColumn) = Nothing)
            For Each dcTotal As DataColumn In drTotal.Table.Columns
                If lstExcludeColumn IsNot Nothing AndAlso lstExcludeColumn.Contains(dcTotal) Then Continue For
                IncrementTotals_FillColumn(drOriginal(dcTotal.ColumnName), drTotal, dcTotal, includeIntegers)
            Next
        End Sub

        ''' <summary>
        ''' Sums only the listed columns, integers included; used to send the payment into the
        ''' payment total row.
        ''' </summary>
        Protected Sub IncrementTotals(drOriginal As DataRow, drTotal As DataRow, lstColumns As List(Of DataColumn))
            For Each dcTotal As DataColumn In lstColumns
                IncrementTotals_FillColumn(drOriginal(dcTotal), drTotal, dcTotal, True)
            Next
        End Sub

        ''' <summary>
        ''' Adds one value to one total cell according to the column's type. A null total or an
        ''' unconvertible value counts as 0. String, GUID and other types are left alone, and
        ''' Integer columns are summed only when includeIntegers is True.
        ''' </summary>
        Protected Sub IncrementTotals_FillColumn(originalValue As Object, drTotal As DataRow, dcTotal As DataColumn, includeIntegers As Boolean)
            Dim dcType As Type = dcTotal.DataType

            If dcType Is GetType(Double) Then
                Dim totalFound As Double
                If drTotal.IsNull(dcTotal) = False Then totalFound = DirectCast(drTotal(dcTotal), Double)

                Dim valueFound As Double = ConvHelper.TryDouble(originalValue, 0)
                drTotal(dcTotal) = totalFound + valueFound

            ElseIf dcType Is GetType(Decimal) Then
                Dim totalFound As Decimal
                If drTotal.IsNull(dcTotal) = False Then totalFound = DirectCast(drTotal(dcTotal), Decimal)

                Dim valueFound As Decimal = ConvHelper.TryDecimal(originalValue, 0)
                drTotal(dcTotal) = totalFound + valueFound

            ElseIf includeIntegers Then
                If dcType Is GetType(Integer) Then
                    Dim totalFound As Integer
                    If drTotal.IsNull(dcTotal) = False Then totalFound = DirectCast(drTotal(dcTotal), Integer)

                    Dim valueFound As Integer = ConvHelper.TryInteger(originalValue, 0)
                    drTotal(dcTotal) = totalFound + valueFound

                End If
            End If


        End Sub
        ''' <summary>
        ''' Divides the total row by the count row for each call-type column and writes the result
        ''' into the average row. A zero or missing count gives 0 instead of dividing.
        ''' </summary>
        Private Sub GenerateAverage(drCount As DataRow, drTotal As DataRow, drAverage As DataRow, lstCallTypeColumns As List(Of DataColumn))
            For Each dcColumn In lstCallTypeColumns

                Dim dcType As Type = dcColumn.DataType

                If dcType Is GetType(Double) Then
                    Dim count As Double = ConvHelper.TryDouble(drCount(dcColumn), 0)
                    GenerateAverage(count, drTotal, drAverage, dcColumn)

                ElseIf dcType Is GetType(Decimal) Then
                    Dim count As Decimal = ConvHelper.TryDecimal(drCount(dcColumn), 0)
                    GenerateAverage(count, drTotal, drAverage, dcColumn)

                End If

            Next

        End Sub
        ''' <summary>
        ''' A count of zero or less gives 0; otherwise the quotient is rounded to four places, so 10
        ''' over 3 gives 3.3333.
        ''' </summary>
        Private Sub GenerateAverage(count As Decimal, drTotal As DataRow, drAverage As DataRow, dbCol As DataColumn)
            Dim dResult As Decimal = 0
            If count > 0 Then
                Dim totalValue As Decimal = ConvHelper.TryDecimal(drTotal(dbCol), 0)
                dResult = totalValue / count
            End If

            drAverage(dbCol) = RoundToDecimal(dResult)
        End Sub

        ''' <summary>
        ''' Divides in Double, then converts to Decimal for rounding.
        ''' </summary>
        Private Sub GenerateAverage(count As Double, drTotal As DataRow, drAverage As DataRow, dbCol As DataColumn)
            Dim dResult As Decimal = 0
            If count > 0 Then
                Dim totalValue As Double = ConvHelper.TryDouble(drTotal(dbCol), 0)
                dResult = CDec(totalValue / count)
            End If

            drAverage(dbCol) = RoundToDecimal(dResult)
        End Sub

        ''' <summary>
        ''' Used by the column-collection overload, where the count is a statement or account total
        ''' rather than a per-column count.
        ''' </summary>
        Private Sub GenerateAverage(count As Integer, drTotal As DataRow, drAverage As DataRow, dbCol As DataColumn)
            Dim dResult As Decimal = 0
            If count > 0 Then
                Dim totalValue As Double = ConvHelper.TryDouble(drTotal(dbCol), 0)
                dResult = CDec(totalValue / count)
            End If

            drAverage(dbCol) = RoundToDecimal(dResult)
        End Sub

        ''' <summary>
        ''' Averages every Double and Decimal column by one shared count, so 500.00 of charges over
        ''' 20 statements gives 25.0000.
        ''' </summary>
        Protected Sub GenerateAverage(count As Integer, drTotal As DataRow, drAverage As DataRow, clnColumns As DataColumnCollection)
            For Each dc As DataColumn In clnColumns

                If dc.DataType Is GetType(Double) OrElse dc.DataType Is GetType(Decimal) Then
                    GenerateAverage(count, drTotal, drAverage, dc)
                End If

            Next
        End Sub

        Protected Sub TransferRowData(drOriginal As DataRow, drCopy As DataRow)
            'transfers data to copy only if it's also in collection copy
            Dim clnCopy As DataColumnCollection = drCopy.Table.Columns

            For Each dc As DataColumn In drOriginal.Table.Columns
                Dim dcName As String = dc.ColumnName
                If clnCopy.Contains(dcName) = False Then
                    Continue For
                End If

                drCopy(dcName) = drOriginal(dc)
            Next
        End Sub
        ''' <summary>
        ''' Round a decimal using precision
        ''' </summary>
        Private Function RoundToDecimal(thisValue As Decimal, Optional precision As Integer = 4) As Decimal
            ' Rounds by formatting and parsing back. At precision 4 the pattern is #.0000, so
            ' 2.71828 becomes 2.7183; at precision 0 the pattern is #0.
            If precision = 0 Then Return CDec(Format(thisValue, "#0"))
            Return CDec(Format(thisValue, "#." & StrDup(precision, "0")))
        End Function
        ''' <summary>
        ''' Round a double using precision
        ''' </summary>
        Private Function RoundToDecimal(thisValue As Double, Optional precision As Integer = 4) As Double
            ' Same formatting approach, for Double values.
            If precision = 0 Then Return CDbl(Format(thisValue, "#0"))
            Return CDbl(Format(thisValue, "#." & StrDup(precision, "0")))
        End Function
#End Region

    End Class
    ''' <summary>
    ''' Main reports produce one row per account: account columns copied in, grouped bill totals
    ''' copied in, then per-bill call and vendor breakdowns added. Vendor charges come from two
    ''' prepared view commands keyed by billed-history GUID.
    ''' </summary>
    Private MustInherit Class ReportMainBase
        Inherits ReportBase

#Region "Member variables"

        'Vendor Charges
        Private m_dbCmdVendorOneTime As Data.Common.DbCommand
        Private m_vendorOneTimeHelper As VendorOneTime
        Private m_dbCmdVendorRecurring As Data.Common.DbCommand
        Private m_vendorRecurringHelper As VendorRecurring

#End Region

        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        Protected Overrides Sub BuildReport_ByReportType(p_modelState As ModelState, ByRef dtResult As DataTable)
            Me.BuildReport_Main(dtResult)
        End Sub

        ''' <summary>
        ''' For each account with totals, counts the account, builds a row from the account and
        ''' total rows, and adds statement counts, call breakdowns and vendor breakdowns. It then
        ''' adds the row's money into the cost total row. When a Payment column exists, payment is
        ''' kept out of the cost totals and summed into the payment row instead. The row joins the
        ''' table only when detail is included, but totals build up either way.
        ''' </summary>
        Protected Sub BuildReport_Main(dtResult As DataTable)

            Dim fnAccountGUID As Integer = m_dtAccount.Columns(m_schAccount.Fn(Schema.View.AccountConsolidatedList.Fields.GUID, False)).Ordinal

            ' Stays -1 when the report type adds no statement-count column, which makes the
            ' statement update do nothing.
            Dim posTotalStatement As Integer = -1
            Dim dcTotalStatement As DataColumn = Nothing
            If dtResult.Columns.Contains(m_reportHelper.ReportField.FnTotalStatementCount) Then
                posTotalStatement = dtResult.Columns(m_reportHelper.ReportField.FnTotalStatementCount).Ordinal
                dcTotalStatement = dtResult.Columns(posTotalStatement)
            End If

            Dim lstRemoveExtras As New List(Of DataColumn)
            Dim chargeName As String = m_schBill.Fn(Schema.BilledHistory.Fields.Payment, False)
            Dim isChargeColumn As Boolean = dtResult.Columns.Contains(chargeName)
            If isChargeColumn Then
                lstRemoveExtras.Add(dtResult.Columns(chargeName))
            End If

            ' Reset here because it counts only accounts that produce a row in this run.
            m_totalAccounts = 0
            For Each drAccount As DataRow In m_dtAccount.Rows
                Dim accountGuid As Guid = CType(drAccount(fnAccountGUID), Guid)

                Dim drTotal As DataRow = Nothing
                ' Accounts with no bills in the range have no grouped total, so they are skipped
                ' and not counted.
                If Not m_dictTotal.TryGetValue(accountGuid, drTotal) Then
                    Continue For
                End If
                m_totalAccounts += 1

                Dim drNew As DataRow = dtResult.NewRow

                Me.TransferRowData(drAccount, drNew)
                Me.TransferRowData(drTotal, drNew)

                Dim lstBills As List(Of DataRow) = Nothing
                m_dictBills.TryGetValue(accountGuid, lstBills)

                Me.BuildReport_Main_UpdateTotalStatements(posTotalStatement, lstBills, drNew, dcTotalStatement)
                Me.UpdateCallsForAccount(drNew, lstBills)
                Me.UpdateVendorsForAccount(accountGuid, drNew, lstBills)

                If isChargeColumn Then
                    Me.IncrementTotals(drNew, m_drTotalCost, False, lstRemoveExtras)
                    Me.IncrementTotals(drNew, m_drTotalPayment, lstRemoveExtras)
                Else
                    Me.IncrementTotals(drNew, m_drTotalCost, False)

                End If

                'Add the row to the table.
                If m_reportHelper.IncludeDetail Then
                    dtResult.Rows.Add(drNew)
                End If

            Next

        End Sub

        ''' <summary>
        ''' Sums per account. Unofficial mode sums one-time, recurring, call and other charges plus
        ''' their total. Otherwise it also sums the mission-funded columns and builds reimbursable,
        ''' mission and grand totals. ISNULL stops one null column from nulling a sum: 10 one-time,
        ''' 20 recurring, null call and 5 other give 35 reimbursable. Adding mission amounts of 3, 4
        ''' and 2 gives 9 mission and 44 grand total.
        ''' </summary>
        Protected Overrides Function GetBillTotal_GetTable_BuildFieldList() As String
            Dim fnGuid As String = m_schBill.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False)
            Dim fnOneTime As String = m_schBill.Fn(Schema.BilledHistory.Fields.Total_OneTime_Charge, False)
            Dim fnRecurring As String = m_schBill.Fn(Schema.BilledHistory.Fields.Total_Recurring_Charge, False)
            Dim fnCall As String = m_schBill.Fn(Schema.BilledHistory.Fields.Total_Call_Charge, False)
            Dim fnOther As String = m_schBill.Fn(Schema.BilledHistory.Fields.OtherCharge, False)

            Dim otName As String = m_schBill.Fn(Schema.BilledHistory.Fields.Mission_Funded_OneTime_Charge, False)
            Dim recName As String = m_schBill.Fn(Schema.BilledHistory.Fields.Mission_Funded_Recurring_Charge, False)
            Dim callName As String = m_schBill.Fn(Schema.BilledHistory.Fields.Mission_Funded_Call_Charge, False)

            Dim fieldList As String

            If m_Unofficial Then
                fieldList = fnGuid &
                    "," & ADOMod.SqlSumField(fnOneTime, True) &
                    "," & ADOMod.SqlSumField(fnRecurring, True) &
                    "," & ADOMod.SqlSumField(fnCall, True) &
                    "," & ADOMod.SqlSumField(fnOther, True) &
                    "," & ADOMod.SqlSumField(
                    ADOMod.SqlIsNull(fnOneTime, "0") & " + " & ADOMod.SqlIsNull(fnRecurring, "0") &
                    " + " & ADOMod.SqlIsNull(fnCall, "0") & " + " & ADOMod.SqlIsNull(fnOther, "0"), m_reportHelper.ReportField.FnTotalCharge)

            Else
                fieldList = fnGuid &
                    "," & ADOMod.SqlSumField(fnOneTime, True) &
                    "," & ADOMod.SqlSumField(fnRecurring, True) &
                    "," & ADOMod.SqlSumField(fnCall, True) &
                    "," & ADOMod.SqlSumField(fnOther, True) &
                    "," & ADOMod.SqlSumField(ADOMod.SqlIsNull(fnOneTime, "0") & " + " & ADOMod.SqlIsNull(fnRecurring, "0") &
                                             " + " & ADOMod.SqlIsNull(fnCall, "0") & " + " & ADOMod.SqlIsNull(fnOther, "0"), m_reportHelper.ReportField.FnReimbursableTotal) &
                    "," & ADOMod.SqlSumField(otName, True) &
                    "," & ADOMod.SqlSumField(recName, True) &
                    "," & ADOMod.SqlSumField(callName, True) &
                    "," & ADOMod.SqlSumField(ADOMod.SqlIsNull(otName, "0") & " + " & ADOMod.SqlIsNull(recName, "0") &
                                             " + " & ADOMod.SqlIsNull(callName, "0"), m_reportHelper.ReportField.FnMissionFundedTotal) &
                    "," & ADOMod.SqlSumField(ADOMod.SqlIsNull(fnOneTime, "0") & " + " & ADOMod.SqlIsNull(fnRecurring, "0") &
                    " + " & ADOMod.SqlIsNull(fnCall, "0") & " + " &
                    ADOMod.SqlIsNull(otName, "0") & " + " & ADOMod.SqlIsNull(recName, "0") & " + " & ADOMod.SqlIsNull(callName, "0") &
                    " + " & ADOMod.SqlIsNull(fnOther, "0"),
                          m_reportHelper.ReportField.FnTotalCharge)

            End If

            Return fieldList

        End Function

#Region "Account"

        ''' <summary>
        ''' Writes the account's number of bills (0 when it has none) and adds it to the statement
        ''' column of the count row.
        ''' </summary>
        Private Sub BuildReport_Main_UpdateTotalStatements(posTotalStatement As Integer, lstBills As List(Of DataRow), drResults As DataRow, dcStatement As DataColumn)
            If posTotalStatement > -1 Then
                If lstBills Is Nothing Then
                    drResults(posTotalStatement) = 0
                Else
                    drResults(posTotalStatement) = lstBills.Count
                End If

                Me.IncrementTotals_FillColumn(drResults(dcStatement), m_drTotalCount, dcStatement, True)
            End If
        End Sub

#Region "Calls"
        Private Sub UpdateCallsForAccount(drResults As DataRow, lstBills As List(Of DataRow))
            If lstBills Is Nothing Then
                Exit Sub
            End If

            Me.UpdateCallsForAccount_DoUpdate(lstBills, drResults)

        End Sub

        ''' <summary>
        ''' Queries the grouped call rows of each bill. With separate call types, each row's charge
        ''' goes into a column named after its call type, and its count and minutes go into the
        ''' count and minutes rows. The account's calls and minutes across all its bills are then
        ''' added once to the call-charge column of those rows.
        ''' </summary>
        Private Sub UpdateCallsForAccount_DoUpdate(lstBills As List(Of DataRow), drResults As DataRow)
            Dim calls As Integer = 0
            Dim minutes As Decimal = 0
            Dim charge As Decimal
            For Each drHistory As DataRow In lstBills
                Me.m_billHelper.CurrentRow = drHistory
                Dim dtCall As DataTable = Me.GetCallData(Me.m_billHelper.Guid)

                For Each drCall As DataRow In dtCall.Rows
                    m_callHelper.CurrentRow = drCall

                    Dim callType As String = m_callHelper.CallType
                    Dim cCount As Integer = m_callHelper.CallCount
                    Dim cMinutes As Decimal = CDec(m_callHelper.TotalMinutes) 'found after queried, should be ok.

                    If m_reportHelper.ShowSeparateCallTypes Then
                        charge = m_callHelper.Cost
                        ' When Cost is 0 the mission cost is used, so a line billed only as
                        ' mission-funded still shows under its call type.
                        If charge = 0 Then charge = m_callHelper.MissionCost

                        Me.UpdateFieldTotal(callType, drResults, charge, m_lstCallTypeColumns)
                        Me.UpdateFieldTotal(callType, Me.m_drTotalCount, cCount, m_lstCallTypeColumns)
                        Me.UpdateFieldTotal(callType, m_drTotalMinutes, cMinutes, m_lstCallTypeColumns)
                    End If

                    'Update the total Call info (call count, minutes, charge.)
                    calls += cCount

                    minutes += cMinutes

                Next

            Next

            Me.IncrementTotals_FillColumn(calls, Me.m_drTotalCount, Me.m_dcTotalCallCharge, True)

            Me.IncrementTotals_FillColumn(minutes, Me.m_drTotalMinutes, Me.m_dcTotalCallCharge, True)

        End Sub

#End Region

#Region "Vendors"

        ''' <summary>
        ''' Prepares the one-time and recurring vendor view commands with a placeholder GUID. Each
        ''' helper is bound to a table fetched with Guid.Empty.
        ''' </summary>
        Protected Overrides Sub InitializeVendorInfo_DoInit(dtResult As DataTable, p_modelState As ModelState)
            m_lstVendorColumns = New List(Of DataColumn)

            Dim schVOOT As New Schema.View.BillReportOneTimeByVendor
            m_dbCmdVendorOneTime = Me.GetVendorOneTimeDataCommand(schVOOT)
            Dim dtVOOT As DataTable = Me.GetVendorOneTimeData(Guid.Empty, schVOOT)
            m_vendorOneTimeHelper = New VendorOneTime(schVOOT, dtVOOT)

            Dim schVRCR As New Schema.View.BillReportRecurringByVendor
            m_dbCmdVendorRecurring = Me.GetVendorRecurringDataCommand(schVRCR)
            Dim dtVRCR As DataTable = Me.GetVendorRecurringData(Guid.Empty, schVRCR)
            m_vendorRecurringHelper = New VendorRecurring(schVRCR, dtVRCR)

        End Sub

        ''' <summary>
        ''' SELECT * from the vendor one-time view. The billed-history GUID is its only parameter,
        ''' so GetVendorOneTimeData can set parameter 0.
        ''' </summary>
        Private Function GetVendorOneTimeDataCommand(schVendorOneTime As Schema.View.BillReportOneTimeByVendor) As Data.Common.DbCommand
            Dim cBuilder As New DAOHelper.DAOCommandBuilder(m_helperDAO)
            cBuilder.AddRawSQLText("SELECT * FROM ")
            cBuilder.AddRawSQLText(schVendorOneTime.ViewName)
            cBuilder.AddRawSQLText(" WHERE ")

            Dim fnGuid As String = schVendorOneTime.Fn(Schema.View.BillReportOneTimeByVendor.Fields.BilledHistoryGUID, False)
            cBuilder.AddSQLExpression(fnGuid, "=", Guid.Empty, DbType.Guid)

            Return cBuilder.BuildDbCommand(True)

        End Function

        ''' <summary>
        ''' Writes the bill's GUID into parameter 0 and refills; the schema argument only supplies
        ''' the table name.
        ''' </summary>
        Private Function GetVendorOneTimeData(billedHistoryGuid As Guid, schVendorOneTime As Schema.View.BillReportOneTimeByVendor) As DataTable
            Me.m_dbCmdVendorOneTime.Parameters(0).Value = billedHistoryGuid

            Dim dtCall As DataTable = Me.m_helperDAO.FillDataTable(m_dbCmdVendorOneTime, schVendorOneTime.ViewName, False, False)

            Return dtCall
        End Function

        ''' <summary>
        ''' Same shape as the one-time command, over the recurring vendor view.
        ''' </summary>
        Private Function GetVendorRecurringDataCommand(schVendorRecurring As Schema.View.BillReportRecurringByVendor) As Data.Common.DbCommand
            Dim cBuilder As New DAOHelper.DAOCommandBuilder(m_helperDAO)
            cBuilder.AddRawSQLText("SELECT * FROM ")
            cBuilder.AddRawSQLText(schVendorRecurring.ViewName)
            cBuilder.AddRawSQLText(" WHERE ")

            Dim fnGuid As String = schVendorRecurring.Fn(Schema.View.BillReportRecurringByVendor.Fields.BilledHistoryGUID, False)
            cBuilder.AddSQLExpression(fnGuid, "=", Guid.Empty, DbType.Guid)

            Return cBuilder.BuildDbCommand(True)
        End Function

        Private Function GetVendorRecurringData(billedHistoryGuid As Guid, schVendorRecurring As Schema.View.BillReportRecurringByVendor) As DataTable
            Me.m_dbCmdVendorRecurring.Parameters(0).Value = billedHistoryGuid

            Dim dtCall As DataTable = Me.m_helperDAO.FillDataTable(m_dbCmdVendorRecurring, schVendorRecurring.ViewName, False, False)

            Return dtCall
        End Function

        ''' <summary>
        ''' For each bill of the account, adds every vendor's one-time and recurring charges into
        ''' per-vendor columns of the account row. One-time and recurring amounts for the same
        ''' vendor land in the same column.
        ''' </summary>
        Private Sub UpdateVendorsForAccount(accountGuid As Guid, drResults As DataRow, lstBills As List(Of DataRow))
            If m_reportHelper.ShowSeparateVendorCharges = False Then
                Exit Sub
            End If

            If lstBills Is Nothing Then
                Exit Sub
            End If

            For Each drHistory As DataRow In lstBills
                Me.m_billHelper.CurrentRow = drHistory
                Me.UpdateVendorsForAccount_OneTimeCharges(drResults)
                Me.UpdateVendorsForAccount_RecurringCharges(drResults)

            Next

        End Sub

        Private Sub UpdateVendorsForAccount_OneTimeCharges(drResults As DataRow)
            Dim dtVendor As DataTable = Me.GetVendorOneTimeData(Me.m_billHelper.Guid, Me.m_vendorOneTimeHelper.SchemaRef)

            For Each drVendor As DataRow In dtVendor.Rows
                Me.m_vendorOneTimeHelper.CurrentRow = drVendor

                ' Rows without a vendor name are skipped, since the name becomes the column name.
                If Me.m_vendorOneTimeHelper.VendorName IsNot Nothing Then
                    Me.UpdateFieldTotal(Me.m_vendorOneTimeHelper.VendorName, drResults, Me.m_vendorOneTimeHelper.TotalOneTimeCharge, Me.m_lstVendorColumns)
                End If

            Next

        End Sub

        Private Sub UpdateVendorsForAccount_RecurringCharges(drResults As DataRow)
            Dim dtVendor As DataTable = GetVendorRecurringData(Me.m_billHelper.Guid, Me.m_vendorRecurringHelper.SchemaRef)

            For Each drVendor As DataRow In dtVendor.Rows
                Me.m_vendorRecurringHelper.CurrentRow = drVendor

                If Me.m_vendorRecurringHelper.VendorName IsNot Nothing Then
                    Me.UpdateFieldTotal(Me.m_vendorRecurringHelper.VendorName, drResults, Me.m_vendorRecurringHelper.TotalRecurringCharge, Me.m_lstVendorColumns)
                End If

            Next

        End Sub

#End Region


#End Region

    End Class
    ''' <summary>
    ''' Charge summary: the main pipeline, with calls grouped by type and no extra result columns.
    ''' </summary>
    Private Class ReportMainChargeSummary
        Inherits ReportMainBase

        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        Protected Overrides Function CreateCallHelper() As BaseCallHistory
            Return New HistoryByCallType(New Unique.CAIRS.Common.Schema.BilledAssignmentCallsByType, Nothing)
        End Function

        Protected Overrides Sub CreateResultsTable_AddColumnsByReportType(dtResult As DataTable)
            'Nothing added for charge summary
        End Sub

    End Class

    ''' <summary>
    ''' Revenue report: the main pipeline plus a statement-count column, payment totals and averages
    ''' per statement and per account.
    ''' </summary>
    Private Class ReportMainRevenue
        Inherits ReportMainBase

        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        Protected Overrides Function CreateCallHelper() As BaseCallHistory
            Return New HistoryByCallType(New Unique.CAIRS.Common.Schema.BilledAssignmentCallsByType, Nothing)
        End Function

        Protected Overrides Sub CreateResultsTable_AddColumnsByReportType(dtResult As DataTable)
            Dim dcTotalStatement As New DataColumn(m_reportHelper.ReportField.FnTotalStatementCount, GetType(Integer))
            dtResult.Columns.Add(dcTotalStatement)
        End Sub

        ''' <summary>
        ''' Adds the payment and average rows after the base rows, so the summary's payment and
        ''' per-statement lines have rows to read.
        ''' </summary>
        Protected Overrides Sub CreateTotalAndAverageRows_DoCreate(dtResult As DataTable, fnAccountNumber As String)
            MyBase.CreateTotalAndAverageRows_DoCreate(dtResult, fnAccountNumber)

            m_drTotalPayment = Me.CreateTotalRow(dtResult, fnAccountNumber, "Total Payment Amount")

            m_drAvgPaymentStatement = Me.CreateTotalRow(dtResult, fnAccountNumber, "Total Payment per Statement")
            m_drAvgPaymentAccount = Me.CreateTotalRow(dtResult, fnAccountNumber, "Total Payment per Account")

            m_drAvgCostStatement = Me.CreateTotalRow(dtResult, fnAccountNumber, "Average Cost per Statement")
            m_drAvgCostAccount = Me.CreateTotalRow(dtResult, fnAccountNumber, "Average Cost per Account")

        End Sub

        ''' <summary>
        ''' Also keeps bills whose only non-zero amount is a payment.
        ''' </summary>
        Protected Overrides Function GetBillSearch_GetZeroCostBillSearch() As Group
            Dim searchGroup As Group = MyBase.GetBillSearch_GetZeroCostBillSearch
            searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(m_schBill.Fn(Schema.BilledHistory.Fields.Payment, False), "<>", 0, DbType.Decimal, "", SimpleSqlFunctionType.None))

            Return searchGroup
        End Function

        ''' <summary>
        ''' Appends the summed Payment column to the base list; BuildReport_Main detects this column
        ''' by name.
        ''' </summary>
        Protected Overrides Function GetBillTotal_GetTable_BuildFieldList() As String
            Dim fieldList As String = MyBase.GetBillTotal_GetTable_BuildFieldList
            Dim fnPayment As String = m_schBill.Fn(Schema.BilledHistory.Fields.Payment, False)
            fieldList &= "," & ADOMod.SqlSumField(fnPayment, True)

            Return fieldList
        End Function

        ''' <summary>
        ''' After the base totals, computes averages from the statement total in the count row and
        ''' from m_totalAccounts. For example, 500.00 charged over 20 statements gives 25 per
        ''' statement, and over 4 accounts gives 125 per account. Payment averages follow the same
        ''' pattern.
        ''' </summary>
        Protected Overrides Sub FinalizeTotalAndAverageRows_DoTotalRows(dtResult As DataTable)
            MyBase.FinalizeTotalAndAverageRows_DoTotalRows(dtResult)

            Dim totalStatements As Integer = ConvHelper.TryInteger(m_drTotalCount(m_reportHelper.ReportField.FnTotalStatementCount), 0)

            Me.GenerateAverage(totalStatements, m_drTotalCost, m_drAvgCostStatement, dtResult.Columns)
            Me.FinalizeTotalAndAverageRows_AddRow(dtResult, m_drAvgCostStatement)

            Me.GenerateAverage(m_totalAccounts, m_drTotalCost, m_drAvgCostAccount, dtResult.Columns)
            Me.FinalizeTotalAndAverageRows_AddRow(dtResult, m_drAvgCostAccount)

            Me.GenerateAverage(totalStatements, m_drTotalPayment, m_drAvgPaymentStatement, dtResult.Columns)
            Me.FinalizeTotalAndAverageRows_AddRow(dtResult, m_drAvgPaymentStatement)

            Me.GenerateAverage(m_totalAccounts, m_drTotalPayment, m_drAvgPaymentAccount, dtResult.Columns)
            Me.FinalizeTotalAndAverageRows_AddRow(dtResult, m_drAvgPaymentAccount)

        End Sub

    End Class

    ''' <summary>
    ''' Detail reports split each account into rows keyed by extension, organization or both. For
    ''' each account with bills, calls and assignment one-time and recurring charges are read per
    ''' bill. A subclass hook finds or creates the detail row for each item in the account's sorted
    ''' dictionary, and shared code then adds charges and counts. The rows are added in key order
    ''' once the account is done.
    ''' </summary>
    Private MustInherit Class ReportDetailBase
        Inherits ReportBase

        ''' <summary>
        ''' Carries per-account state through the detail methods. It creates the organization
        ''' hierarchy and account-organization helpers on demand and disposes them, so it is used
        ''' inside a Using block.
        ''' </summary>
        Protected Class PassDetailData
            Implements IDisposable
            Private m_dtAccount As DataTable
            Private m_drAccount As DataRow

            ''' <summary>
            ''' Ordinal of the account GUID column, computed once in the constructor.
            ''' </summary>
            Private m_posAccountGuid As Integer
            Private m_schAccount As Schema.View.BaseAccountConsolidation

            Private m_orgHeirarchy As OrgHeirarchyData
            Private m_accountOrgList As AccountOrgList

            ''' <summary>
            ''' Bill rows of the current account, filled by TryGetValue; Nothing when the account
            ''' has none.
            ''' </summary>
            Public LstBills As List(Of DataRow)
            Public DtResult As DataTable
            ''' <summary>
            ''' Detail rows of the current account keyed by detail text; because it is a
            ''' SortedDictionary, the output order follows the key.
            ''' </summary>
            Public DictDetail As SortedDictionary(Of String, DataRow)

            Public Sub New(p_dtAccount As DataTable, p_schAccount As Schema.View.BaseAccountConsolidation)
                Me.DtAccount = p_dtAccount
                Me.SchAccount = p_schAccount
                m_posAccountGuid = Me.DtAccount.Columns(Me.SchAccount.Fn(Schema.View.BaseAccountConsolidation.Fields.GUID, False)).Ordinal
            End Sub

            Public Property DtAccount As DataTable
                Get
                    Return m_dtAccount
                End Get
                Private Set(value As DataTable)
                    m_dtAccount = value
                End Set
            End Property

            ''' <summary>
            ''' Setting the row also repoints the account-organization helper, whose cached
            ''' organization list depends on the account.
            ''' </summary>
            Public Property DrAccount As DataRow
                Get
                    Return Me.m_drAccount
                End Get
                Set(value As DataRow)
                    Me.m_drAccount = value
                    SetAccountOrgAssocAccountGUID()

                End Set
            End Property

            ''' <summary>
            ''' Requires DrAccount to be set.
            ''' </summary>
            Public ReadOnly Property AccountGUID As Guid
                Get
                    Return CType(Me.DrAccount(m_posAccountGuid), Guid)
                End Get
            End Property

            Public Property SchAccount As Schema.View.BaseAccountConsolidation
                Get
                    Return m_schAccount
                End Get
                Private Set(value As Schema.View.BaseAccountConsolidation)
                    m_schAccount = value
                End Set
            End Property

            ''' <summary>
            ''' Creates the hierarchy helper on first use only; later calls keep the same instance
            ''' and its prepared commands.
            ''' </summary>
            Public Sub InitializeOrgHeirarchyIfNeeded(p_baseDAO As DAOBase)
                If Me.OrgHeirarchy Is Nothing = False Then
                    Exit Sub
                End If

                Me.OrgHeirarchy = New OrgHeirarchyData(p_baseDAO)

            End Sub

            Public Property OrgHeirarchy As OrgHeirarchyData
                Get
                    Return Me.m_orgHeirarchy
                End Get
                Private Set(value As OrgHeirarchyData)
                    m_orgHeirarchy = value
                End Set
            End Property

            ''' <summary>
            ''' Created on first use and pointed straight at the current account.
            ''' </summary>
            Public Sub InitializeAccountOrgAssocIfNeeded(p_baseDAO As DAOBase)
                If Me.AccountOrgAssoc Is Nothing = False Then
                    Exit Sub
                End If

                Me.AccountOrgAssoc = New AccountOrgList(p_baseDAO, Me.SchAccount)
                SetAccountOrgAssocAccountGUID()

            End Sub

            ''' <summary>
            ''' Guid.Empty is written when no account row is set.
            ''' </summary>
            Private Sub SetAccountOrgAssocAccountGUID()
                If Me.AccountOrgAssoc Is Nothing = False Then
                    If Me.m_drAccount Is Nothing = False Then
                        Me.AccountOrgAssoc.AccountGUID = Me.AccountGUID
                    Else
                        Me.AccountOrgAssoc.AccountGUID = Guid.Empty
                    End If
                End If
            End Sub

            Public Property AccountOrgAssoc As AccountOrgList
                Get
                    Return Me.m_accountOrgList
                End Get
                Private Set(value As AccountOrgList)
                    m_accountOrgList = value
                End Set
            End Property

#Region " Dispose "
            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Sub Dispose(disposing As Boolean)
                ' Disposes both helpers when they were created; disposedValue turns later calls
                ' into no-ops.
                If Not Me.disposedValue Then
                    If disposing Then

                        If Me.OrgHeirarchy Is Nothing = False Then
                            Me.OrgHeirarchy.Dispose()
                            Me.OrgHeirarchy = Nothing
                        End If

                        If Me.AccountOrgAssoc Is Nothing = False Then
                            Me.AccountOrgAssoc.Dispose()
                            Me.AccountOrgAssoc = Nothing
                        End If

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

        ''' <summary>
        ''' Walks the organization tree with three prepared single-parameter commands against the
        ''' organization table: the parent of an organization, its children, and its billing-rollup
        ''' flag. Each query rewrites parameter 0 and runs the command again.
        ''' </summary>
        Protected Class OrgHeirarchyData
            Implements IDisposable
            Private m_baseDAO As DAOBase
            Private m_dbCmdGetParent As Data.Common.DbCommand
            Private m_helpDAO As DAOHelper
            Private m_lastParentGUID As Guid
            Private m_currentParentGUID As Guid

            Private m_dbCmdGetChildren As Data.Common.DbCommand
            Private m_dbCmdGetIsBillingRollup As Data.Common.DbCommand

            Public Sub New(p_baseDAO As DAOBase)
                m_baseDAO = p_baseDAO
                m_helpDAO = New DAOHelper(Nothing, Nothing, Nothing)

                CreateGetParentCommand(m_helpDAO)
                CreateGetChildrenCommand(m_helpDAO)
                CreateGetIsBillingRollupCommand(m_helpDAO)
            End Sub

            Private Sub CreateGetParentCommand(helpDAO As DAOHelper)
                Dim schOrg As New OrgData
                Dim itmOrgGuid As New Unique.Utilities.Search.Item(schOrg.Fn(Schema.OrgData.Fields.GUID, False), "=", Guid.Empty, DbType.Guid, "", SimpleSqlFunctionType.None)
                ' Selects the ParentGUID of the organization whose GUID is in parameter 0;
                ' Guid.Empty is only the initial value.
                Me.m_dbCmdGetParent = m_baseDAO.BuildCommandWithoutDisplay(helpDAO, schOrg.TableName, itmOrgGuid, Nothing, 1, schOrg.Fn(Schema.OrgData.Fields.ParentGUID, False), Nothing, False)
            End Sub

            Private Sub CreateGetIsBillingRollupCommand(helpDAO As DAOHelper)
                Dim schOrg As New OrgData
                Dim itmOrgGuid As New Unique.Utilities.Search.Item(schOrg.Fn(Schema.OrgData.Fields.GUID, False), "=", Guid.Empty, DbType.Guid, "", SimpleSqlFunctionType.None)
                Me.m_dbCmdGetIsBillingRollup = m_baseDAO.BuildCommandWithoutDisplay(helpDAO, schOrg.TableName, itmOrgGuid, Nothing, 1, schOrg.Fn(Schema.OrgData.Fields.Billing_Rollup, False), Nothing, False)
            End Sub

            Private Sub CreateGetChildrenCommand(helpDAO As DAOHelper)
                Dim schOrg As New OrgData
                Dim itmOrgGuid As New Unique.Utilities.Search.Item(schOrg.Fn(Schema.OrgData.Fields.ParentGUID, False), "=", Guid.Empty, DbType.Guid, "", SimpleSqlFunctionType.None)
                Me.m_dbCmdGetChildren = m_baseDAO.BuildCommandWithoutDisplay(helpDAO, schOrg.TableName, itmOrgGuid, Nothing, 0, schOrg.Fn(Schema.OrgData.Fields.GUID, False), Nothing, False)
            End Sub

            ''' <summary>
            ''' The previous result moves to LastParentGUID. Callers treat a Guid.Empty result as
            ''' having passed the top of the tree.
            ''' </summary>
            Public Function GetParentGUID(p_orgGUID As Guid) As Guid
                Me.LastParentGUID = Me.CurrentParentGUID
                Me.m_dbCmdGetParent.Parameters(0).Value = p_orgGUID

                Me.CurrentParentGUID = GuidHelper.ObjectToGuid(Me.m_helpDAO.DB.ExecuteScalar(Me.m_dbCmdGetParent))
                Return Me.CurrentParentGUID

            End Function

            ''' <summary>
            ''' A missing or unconvertible value counts as not a rollup organization.
            ''' </summary>
            Public Function GetIsBillingRollupOrg(p_orgGUID As Guid) As Boolean
                Me.m_dbCmdGetIsBillingRollup.Parameters(0).Value = p_orgGUID
                Dim gotIsBillingRollup As Boolean = ConvHelper.TryBoolean(Me.m_helpDAO.DB.ExecuteScalar(Me.m_dbCmdGetIsBillingRollup), False)

                Return gotIsBillingRollup
            End Function

            Public Property CurrentParentGUID As Guid
                Get
                    Return Me.m_currentParentGUID
                End Get
                Private Set(value As Guid)
                    Me.m_currentParentGUID = value
                End Set
            End Property

            Public Property LastParentGUID As Guid
                Get
                    Return Me.m_lastParentGUID
                End Get
                Private Set(value As Guid)
                    Me.m_lastParentGUID = value
                End Set
            End Property

            Public Function IsDescendantOfOrganization(testCriteria As OrganizationChildTestData) As Boolean
                Return IsDescendantOfOrganization_DoTest(testCriteria.ParentOrgGUID, testCriteria.OrgGUIDToTest)
            End Function

            ''' <summary>
            ''' Searches depth-first downward from parentOrgGUID, with one child query per
            ''' organization visited. Equality counts as a match, so an organization is within its
            ''' own subtree.
            ''' </summary>
            Private Function IsDescendantOfOrganization_DoTest(parentOrgGUID As Guid, searchOrgGUID As Guid) As Boolean
                If parentOrgGUID = searchOrgGUID Then
                    Return True
                End If

                Me.m_dbCmdGetChildren.Parameters(0).Value = parentOrgGUID
                Dim dt As DataTable = Me.m_helpDAO.FillDataTable(Me.m_dbCmdGetChildren, "OrgData", False, False)

                If ADOMod.IsDataTableWithRows(dt) Then
                    For Each dr As DataRow In dt.Rows
                        Dim gotChildGuid As Guid = CType(dr(0), Guid)

                        If Me.IsDescendantOfOrganization_DoTest(gotChildGuid, searchOrgGUID) Then
                            Return True
                        End If

                    Next
                End If

                Return False

            End Function

            ''' <summary>
            ''' Climbs from the child toward the top and returns the first organization flagged as a
            ''' billing rollup. A child that is itself a rollup comes back unchanged. If no ancestor
            ''' is a rollup, the topmost organization reached is returned. For C under B where only
            ''' B is a rollup: C fails the test, its parent B becomes the result, then B passes and
            ''' the loop ends. The loop stops after 255 steps.
            ''' </summary>
            Public Function GetRollupOrgGuidForChildOrg(childOrgGuid As Guid) As Guid
                Dim returnOrgGuid As Guid

                returnOrgGuid = childOrgGuid

                Dim loopCount As Integer = 1
                While loopCount < 256

                    If Me.GetIsBillingRollupOrg(childOrgGuid) Then
                        Exit While
                    End If

                    childOrgGuid = Me.GetParentGUID(childOrgGuid)

                    If childOrgGuid = Guid.Empty Then
                        Exit While
                    End If

                    returnOrgGuid = childOrgGuid

                    loopCount += 1
                End While

                Return returnOrgGuid

            End Function

#Region " Dispose "
            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Sub Dispose(disposing As Boolean)
                ' Disposes the parent command and the helper DAO; disposedValue turns later calls
                ' into no-ops.
                If Not Me.disposedValue Then
                    If disposing Then
                        If Me.m_dbCmdGetParent Is Nothing = False Then
                            Me.m_dbCmdGetParent.Dispose()
                            Me.m_dbCmdGetParent = Nothing
                        End If

                        If Me.m_helpDAO Is Nothing = False Then
                            Me.m_helpDAO.Dispose()
                            Me.m_helpDAO = Nothing
                        End If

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

            ''' <summary>
            ''' Argument bundle for IsDescendantOfOrganization.
            ''' </summary>
            Public Class OrganizationChildTestData
                Public ParentOrgGUID As Guid
                Public OrgGUIDToTest As Guid
            End Class

        End Class

        ''' <summary>
        ''' Lists the organizations associated with one account. The list is read on demand from the
        ''' account view and cached until AccountGUID changes.
        ''' </summary>
        Protected Class AccountOrgList
            Implements IDisposable
            Private m_baseDAO As DAOBase
            Private m_dbCmdGetOrgs As Data.Common.DbCommand
            Private m_helpDAO As DAOHelper
            Private m_lastParentGUID As Guid
            Private m_currentParentGUID As Guid

            Private m_accountGUID As Guid
            Private m_schAccount As Schema.View.BaseAccountConsolidation
            Private m_lstAccountOrgs As List(Of Guid)


            Public Property AccountGUID As Guid
                Get
                    Return Me.m_accountGUID
                End Get
                Set(value As Guid)
                    ' An unchanged GUID keeps the cache. A new GUID clears the cache and updates
                    ' the command parameter for the next load.
                    If Me.m_accountGUID = value Then
                        Exit Property
                    End If

                    Me.m_accountGUID = value
                    Me.m_lstAccountOrgs = Nothing
                    Me.m_dbCmdGetOrgs.Parameters(0).Value = Me.m_accountGUID

                End Set
            End Property

            Public Sub New(p_baseDAO As DAOBase, p_schAccount As Schema.View.BaseAccountConsolidation)
                m_baseDAO = p_baseDAO
                Me.m_schAccount = p_schAccount
                CreateGetParentCommand()
            End Sub

            Private Sub CreateGetParentCommand()
                ' AccountGUID is still Guid.Empty here, so the command starts with a placeholder
                ' value that the AccountGUID setter replaces.
                Dim itmAccountGuid As New Unique.Utilities.Search.Item(m_schAccount.Fn(Schema.View.BaseAccountConsolidation.Fields.GUID, False), "=", Me.AccountGUID, DbType.Guid, "", SimpleSqlFunctionType.None)
                Me.m_helpDAO = New DAOHelper(Nothing, Nothing, Nothing)
                Me.m_dbCmdGetOrgs = m_baseDAO.BuildCommandWithoutDisplay(Me.m_helpDAO, m_schAccount.ViewName, itmAccountGuid, Nothing, 0, m_schAccount.Fn(Schema.View.BaseAccountConsolidation.Fields.OrgGUID, False), Nothing, False)
            End Sub

            ''' <summary>
            ''' When the user's billing detail is limited by organization, the organization must
            ''' also be in the user's organization list; otherwise only the account's association
            ''' matters.
            ''' </summary>
            Public Function AccountOwnOrganization(p_orgGUID As Guid) As Boolean
                Me.InitializeAccountOrgListIfNeeded()

                If m_baseDAO.UserPrivileges.LimitBillingDetailByOrganization Then
                    If m_baseDAO.UserPrivileges.OrgIDList.ContainsKey(p_orgGUID) = False Then
                        Return False
                    End If
                End If

                Return Me.m_lstAccountOrgs.Contains(p_orgGUID)

            End Function

            ''' <summary>
            ''' Loads once per account, skipping empty GUIDs and dropping duplicates. No rows gives
            ''' an empty list, so later checks return False rather than loading again.
            ''' </summary>
            Private Sub InitializeAccountOrgListIfNeeded()
                If Me.m_lstAccountOrgs Is Nothing = False Then
                    Exit Sub
                End If

                Dim dt As DataTable = Me.m_helpDAO.FillDataTable(Me.m_dbCmdGetOrgs, m_schAccount.ViewName, False, False)

                If ADOMod.IsDataTableWithRows(dt) Then
                    Me.m_lstAccountOrgs = New List(Of Guid)

                    For Each dr As DataRow In dt.Rows
                        Dim gotChildGuid As Guid = GuidHelper.ObjectToGuid(dr(0))
                        If gotChildGuid = Guid.Empty Then Continue For

                        If Me.m_lstAccountOrgs.Contains(gotChildGuid) = False Then
                            Me.m_lstAccountOrgs.Add(gotChildGuid)
                        End If
                    Next
                Else
                    Me.m_lstAccountOrgs = New List(Of Guid)

                End If

            End Sub

#Region " Dispose "
            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' IDisposable
            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not Me.disposedValue Then
                    If disposing Then
                        If Me.m_dbCmdGetOrgs Is Nothing = False Then
                            Me.m_dbCmdGetOrgs.Dispose()
                            Me.m_dbCmdGetOrgs = Nothing
                        End If

                        If Me.m_helpDAO Is Nothing = False Then
                            Me.m_helpDAO.Dispose()
                            Me.m_helpDAO = Nothing
                        End If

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

#Region "Member Variables"

        ''' <summary>
        ''' Per-charge-kind arguments for the shared charge update: which helper supplies the rows,
        ''' and which bill fields receive the reimbursable and mission-funded amounts. DrResults is
        ''' filled in by the subclass hook.
        ''' </summary>
        Protected Class PassChargeDetailUpdateData
            Public DrResults As DataRow
            Public BillChargeHelperBase As BillReportChargeBase
            Public ChargeField As Schema.BilledHistory.Fields
            Public MissionChargeField As Schema.BilledHistory.Fields

            Private m_passDetail As PassDetailData

            Friend Sub New(p_passDetail As PassDetailData)
                Me.PassDetail = p_passDetail
            End Sub

            Public Property PassDetail As PassDetailData
                Get
                    Return Me.m_passDetail
                End Get
                Private Set(value As PassDetailData)
                    Me.m_passDetail = value
                End Set
            End Property

        End Class

        ''' <summary>
        ''' Collects the account's call totals across update calls; DrResults is the detail row
        ''' chosen for the current call row.
        ''' </summary>
        Protected Class CallDetailUpdateData
            Public TotalCalls As Integer
            Public TotalMinutes As Decimal

            Public DrResults As DataRow

            Private m_passDetail As PassDetailData

            Public Sub New(p_passDetail As PassDetailData)
                Me.PassDetail = p_passDetail
            End Sub

            Public Property PassDetail As PassDetailData
                Get
                    Return Me.m_passDetail
                End Get
                Private Set(value As PassDetailData)
                    Me.m_passDetail = value
                End Set
            End Property

        End Class
#End Region

#Region "Main Methods"
        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        Protected Overrides Sub BuildReport_ByReportType(p_modelState As ModelState, ByRef dtResult As DataTable)
            Me.BuildReport_Detail(dtResult)
        End Sub

        ''' <summary>
        ''' Adds the one-time and recurring assignment charge commands after the base setup, since
        ''' they need the template flags and m_helperDAO.
        ''' </summary>
        Protected Overrides Function InitializeReportData(p_modelState As ModelState) As DataTable
            Dim dtResult As DataTable = MyBase.InitializeReportData(p_modelState)

            Me.InitializeAssnOneTimeChargeInfo()
            Me.InitializeAssnRecurringChargeInfo()

            Return dtResult
        End Function

        ''' <summary>
        ''' Adds the detail text column, plus a second detail column and a hidden lookup GUID column
        ''' when the report field set declares them.
        ''' </summary>
        Protected Overrides Sub CreateResultsTable_AddColumnsByReportType(dtResult As DataTable)
            Dim dcDetail As New DataColumn(m_reportHelper.ReportField.FnDetailData, GetType(String))

            dtResult.Columns.Add(dcDetail)

            If m_reportHelper.ReportField.HasAdditionalDetail Then
                Dim dcAdditionalDetail As New DataColumn(m_reportHelper.ReportField.FnAdditionalDetail, GetType(String))
                dtResult.Columns.Add(dcAdditionalDetail)
            End If

            If m_reportHelper.ReportField.HasLookupGUID Then
                Dim dcLookupGuid As New DataColumn(m_reportHelper.ReportField.FnLookupGUID, GetType(Guid))
                Properties.ColumnVisible(dcLookupGuid, False) = True
                dtResult.Columns.Add(dcLookupGuid)
            End If

        End Sub

        ''' <summary>
        ''' Places the call minutes and total calls columns right after the call-charge column. Both
        ''' are Decimal so UpdateFieldTotal can add to them.
        ''' </summary>
        Protected Overrides Sub CreateResultsTable_AddBillColumns_AddColumn(dtResult As DataTable, dcBill As DataColumn)
            MyBase.CreateResultsTable_AddBillColumns_AddColumn(dtResult, dcBill)

            If dcBill.ColumnName = m_schBill.Fn(BilledHistory.Fields.Total_Call_Charge, False) Then
                Dim dcMinutes As New DataColumn(m_callHelper.FnTotalMinutes, GetType(Decimal))
                Properties.ColumnMask(dcMinutes) = "#########.####"
                dtResult.Columns.Add(dcMinutes)

                dcMinutes = New DataColumn(m_callHelper.FnTotalCalls, GetType(Decimal))
                dtResult.Columns.Add(dcMinutes)

            End If


        End Sub

        ''' <summary>
        ''' Same shape as the main list but without OtherCharge, since detail rows are filled from
        ''' calls and assignment charges only. Unofficial mode sums the three charges into the grand
        ''' total; otherwise reimbursable and mission totals are added too.
        ''' </summary>
        Protected Overrides Function GetBillTotal_GetTable_BuildFieldList() As String
            Dim fnGuid As String = m_schBill.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False)
            Dim fnOneTime As String = m_schBill.Fn(Schema.BilledHistory.Fields.Total_OneTime_Charge, False)
            Dim fnRecurring As String = m_schBill.Fn(Schema.BilledHistory.Fields.Total_Recurring_Charge, False)
            Dim fnCall As String = m_schBill.Fn(Schema.BilledHistory.Fields.Total_Call_Charge, False)

            Dim otName As String = m_schBill.Fn(Schema.BilledHistory.Fields.Mission_Funded_OneTime_Charge, False)
            Dim recName As String = m_schBill.Fn(Schema.BilledHistory.Fields.Mission_Funded_Recurring_Charge, False)
            Dim callName As String = m_schBill.Fn(Schema.BilledHistory.Fields.Mission_Funded_Call_Charge, False)

            Dim fieldList As String

            If m_Unofficial Then
                fieldList = fnGuid &
                    "," & ADOMod.SqlSumField(fnOneTime, True) &
                    "," & ADOMod.SqlSumField(fnRecurring, True) &
                    "," & ADOMod.SqlSumField(fnCall, True) &
                    "," & ADOMod.SqlSumField(ADOMod.SqlIsNull(fnOneTime, "0") & " + " & ADOMod.SqlIsNull(fnRecurring, "0") & " + " & ADOMod.SqlIsNull(fnCall, "0"),
                                             m_reportHelper.ReportField.FnTotalCharge)
            Else
                fieldList = fnGuid &
                    "," & ADOMod.SqlSumField(fnOneTime, True) &
                    "," & ADOMod.SqlSumField(fnRecurring, True) &
                    "," & ADOMod.SqlSumField(fnCall, True) &
                    "," & ADOMod.SqlSumField(ADOMod.SqlIsNull(fnOneTime, "0") & " + " & ADOMod.SqlIsNull(fnRecurring, "0") & " + " & ADOMod.SqlIsNull(fnCall, "0"),
                                             m_reportHelper.ReportField.FnReimbursableTotal) &
                    "," & ADOMod.SqlSumField(otName, True) &
                    "," & ADOMod.SqlSumField(recName, True) &
                    "," & ADOMod.SqlSumField(callName, True) &
                    "," & ADOMod.SqlSumField(ADOMod.SqlIsNull(otName, "0") & " + " & ADOMod.SqlIsNull(recName, "0") & " + " & ADOMod.SqlIsNull(callName, "0"),
                                             m_reportHelper.ReportField.FnMissionFundedTotal) &
                    "," & ADOMod.SqlSumField(ADOMod.SqlIsNull(fnOneTime, "0") & " + " & ADOMod.SqlIsNull(fnRecurring, "0") & " + " & ADOMod.SqlIsNull(fnCall, "0") & " + " &
                                             ADOMod.SqlIsNull(otName, "0") & " + " & ADOMod.SqlIsNull(recName, "0") & " + " & ADOMod.SqlIsNull(callName, "0"),
                                             m_reportHelper.ReportField.FnTotalCharge)

            End If

            Return fieldList

        End Function

        ''' <summary>
        ''' Walks accounts in account-number order. Each account with totals is counted; one with
        ''' totals but no bill list is skipped after being counted. Calls, then one-time charges,
        ''' then recurring charges are merged into a fresh sorted dictionary. When detail is
        ''' included, its rows are added in key order and each is added into the cost total row.
        ''' </summary>
        Protected Sub BuildReport_Detail(dtResult As DataTable)
            Using passDetail As New PassDetailData(Me.m_dtAccount, Me.m_schAccount)


                passDetail.DtResult = dtResult

                m_totalAccounts = 0
                For Each drAccount As DataRow In Me.m_dtAccount.Rows
                    passDetail.DrAccount = drAccount


                    Dim drInfo As DataRow = Nothing
                    If Not Me.m_dictTotal.TryGetValue(passDetail.AccountGUID, drInfo) Then
                        Continue For
                    End If
                    m_totalAccounts += 1

                    passDetail.LstBills = Nothing
                    If Not Me.m_dictBills.TryGetValue(passDetail.AccountGUID, passDetail.LstBills) Then
                        Continue For
                    End If

                    passDetail.DictDetail = New SortedDictionary(Of String, DataRow)

                    Me.UpdateCallsForAccountDetail(passDetail)
                    Me.UpdateOneTimeChargesForAccountDetail(passDetail)
                    Me.UpdateRecurringChargesForAccountDetail(passDetail)

                    For Each drItem As DataRow In passDetail.DictDetail.Values
                        If m_reportHelper.IncludeDetail Then
                            dtResult.Rows.Add(drItem)
                            Me.IncrementTotals(drItem, Me.m_drTotalCost, False)
                        End If
                    Next

                Next

            End Using
        End Sub
#End Region

#Region "Assignment Charges"
        ''' <summary>
        ''' SELECT * from the helper's view, with the billed-history GUID first so GetChargeBaseData
        ''' can set parameter 0. Optional non-zero-charge and organization conditions follow. For
        ''' views without an organization column, a warning is added instead of the organization
        ''' condition.
        ''' </summary>
        Private Function GetBillChargeGenericDataCommand(helpChargeBase As BillReportChargeBase) As Data.Common.DbCommand
            Dim cBuilder As New DAOHelper.DAOCommandBuilder(m_helperDAO)
            cBuilder.AddRawSQLText("SELECT * FROM ")
            cBuilder.AddRawSQLText(helpChargeBase.SchemaGenericRef.ViewName)
            cBuilder.AddRawSQLText(" WHERE ")

            Dim fnGuid As String = helpChargeBase.SchemaGenericRef.FnBilledHistoryGUID
            cBuilder.AddSQLExpression(fnGuid, "=", Guid.Empty, DbType.Guid)

            'EDGE-109
            If m_reportHelper.ExcludeZeroCost Then
                cBuilder.AddRawSQLText(" AND ")
                Dim fnCharge As String = helpChargeBase.SchemaGenericRef.FnCharge
                cBuilder.AddSQLExpression(fnCharge, "<>", 0, DbType.Decimal)
            End If

            If Me.ShouldFilterByOrgDirect Then
                If helpChargeBase.SchemaGenericRef.HasOrgGUID = True Then
                    cBuilder.AddRawSQLText(" AND ")
                    Dim fnOrgGuid As String = helpChargeBase.SchemaGenericRef.FnOrgGUID
                    cBuilder.AddSQLExpression(fnOrgGuid, "=", m_reportHelper.OrganizationGUID, DbType.Guid)
                Else
                    Me.AddWarningToModelState(m_generateHelper.ReportModelState, "Note: Organization filter could not be fully applied because the one-time and recurring charge data does not have the required organization reference.")
                End If
            End If

            Return cBuilder.BuildDbCommand(True)

        End Function


        ''' <summary>
        ''' Handles one charge kind for every bill of the account. It fetches the bill's charge
        ''' rows, points the helper at each row and passes the shared argument object to the update
        ''' step, which reuses that object across rows.
        ''' </summary>
        Private Sub UpdateChargesForAccountDetailBase(passDetail As PassDetailData, p_dbCmdChargeBase As Data.Common.DbCommand,
                                                      p_chargeField As Schema.BilledHistory.Fields, p_missionChargeField As Schema.BilledHistory.Fields,
                                                      p_billChargeHelperBase As BillReportChargeBase)
            Dim passChargeDetailUpdateData As New PassChargeDetailUpdateData(passDetail)
            passChargeDetailUpdateData.BillChargeHelperBase = p_billChargeHelperBase
            passChargeDetailUpdateData.ChargeField = p_chargeField
            passChargeDetailUpdateData.MissionChargeField = p_missionChargeField

            For Each drHistory As DataRow In passDetail.LstBills
                Me.m_billHelper.CurrentRow = drHistory
                Dim dtBase As DataTable = Me.GetChargeBaseData(Me.m_billHelper.Guid, p_dbCmdChargeBase, p_billChargeHelperBase)

                For Each drBase As DataRow In dtBase.Rows
                    p_billChargeHelperBase.CurrentRow = drBase

                    Me.UpdateChargesForAccountDetailBase_UpdateChargeGroup(passChargeDetailUpdateData)
                Next

            Next


        End Sub

        ''' <summary>
        ''' DrResults is reset first, so a row from the previous charge is not reused when the hook
        ''' declines. Only positive amounts are added. A charge of 12.50 goes into its charge
        ''' column, the reimbursable total and the grand total. A mission charge of 3.00 goes into
        ''' its mission column, the mission total and the grand total.
        ''' </summary>
        Private Sub UpdateChargesForAccountDetailBase_UpdateChargeGroup(detailData As PassChargeDetailUpdateData)
            detailData.DrResults = Nothing
            If Me.UpdateChargesForAccountDetailBase__UpdateReportSpecificData(detailData) = False Then
                Exit Sub
            End If

            Dim charge As Decimal = detailData.BillChargeHelperBase.Values.Charge
            Dim missionCharge As Decimal = detailData.BillChargeHelperBase.Values.MissionCharge

            If charge > 0 Then
                Me.UpdateFieldTotal(Me.m_schBill.Fn(detailData.ChargeField, False), detailData.DrResults, charge, Me.m_lstCallTypeColumns)
                Me.UpdateFieldTotal(m_reportHelper.ReportField.FnReimbursableTotal, detailData.DrResults, charge, Me.m_lstCallTypeColumns)
                Me.UpdateFieldTotal(m_reportHelper.ReportField.FnTotalCharge, detailData.DrResults, charge, Me.m_lstCallTypeColumns)
            End If

            If missionCharge > 0 Then
                Me.UpdateFieldTotal(Me.m_schBill.Fn(detailData.MissionChargeField, False), detailData.DrResults, missionCharge, Me.m_lstCallTypeColumns)
                Me.UpdateFieldTotal(m_reportHelper.ReportField.FnMissionFundedTotal, detailData.DrResults, missionCharge, Me.m_lstCallTypeColumns)
                Me.UpdateFieldTotal(m_reportHelper.ReportField.FnTotalCharge, detailData.DrResults, missionCharge, Me.m_lstCallTypeColumns)
            End If

        End Sub

        Private Function GetChargeBaseData(billedHistoryGuid As Guid, p_dbCmdChargeBase As Data.Common.DbCommand, p_billChargeHelperBase As BillReportChargeBase) As DataTable
            p_dbCmdChargeBase.Parameters(0).Value = billedHistoryGuid

            Return Me.m_helperDAO.FillDataTable(p_dbCmdChargeBase, p_billChargeHelperBase.SchemaGenericRef.ViewName, False, False)

        End Function

        ''' <summary>
        ''' Runs one scalar query per lookup against the organization's GUID field and returns the
        ''' name as a string.
        ''' </summary>
        Protected Function TranslateOrgGuidToName(orgGuid As Guid) As String
            Dim schOrg As New OrgData
            Dim fnNAme As String = schOrg.Fn(Schema.OrgData.Fields.Organization_Name, False)
            Dim res As String = StringManip.ObjectToString(Me.ExecuteScalarByRecord(schOrg.TableName, fnNAme, orgGuid, "GUID", False))

            Return res

        End Function

#Region "Assignment Base One-Time Charge"


        ''' <summary>
        ''' The helper comes from the subclass. The command is built from its view and run once with
        ''' Guid.Empty, and the helper is bound to the resulting table.
        ''' </summary>
        Private Sub InitializeAssnOneTimeChargeInfo()
            m_assnOneTimeHelper = Me.InitAssnOneTimeHelper
            m_dbCmdAssnOneTime = Me.GetBillChargeGenericDataCommand(m_assnOneTimeHelper)
            Dim dtResult As DataTable = Me.GetChargeBaseData(Guid.Empty, m_dbCmdAssnOneTime, m_assnOneTimeHelper)

            m_assnOneTimeHelper.Table = dtResult

        End Sub

        Private Sub UpdateOneTimeChargesForAccountDetail(passDetail As PassDetailData)
            UpdateChargesForAccountDetailBase(passDetail, m_dbCmdAssnOneTime,
                                              Schema.BilledHistory.Fields.Total_OneTime_Charge,
                                              Schema.BilledHistory.Fields.Mission_Funded_OneTime_Charge,
                                              m_assnOneTimeHelper)

        End Sub

        Protected MustOverride Function InitAssnOneTimeHelper() As BillReportChargeBase
#End Region

#Region "Assignment Base Recurring Charge"


        Private Sub InitializeAssnRecurringChargeInfo()
            m_assnRecurringHelper = Me.InitAssnRecurringHelper
            m_dbCmdAssnRecurring = Me.GetBillChargeGenericDataCommand(m_assnRecurringHelper)
            Dim dtResult As DataTable = Me.GetChargeBaseData(Guid.Empty, m_dbCmdAssnRecurring, m_assnRecurringHelper)

            m_assnRecurringHelper.Table = dtResult

        End Sub

        Private Sub UpdateRecurringChargesForAccountDetail(passDetail As PassDetailData)
            Me.UpdateChargesForAccountDetailBase(passDetail, m_dbCmdAssnRecurring,
                                              Schema.BilledHistory.Fields.Total_Recurring_Charge,
                                              Schema.BilledHistory.Fields.Mission_Funded_Recurring_Charge,
                                              m_assnRecurringHelper)
        End Sub

        Protected MustOverride Function InitAssnRecurringHelper() As BillReportChargeBase
#End Region

        ''' <summary>
        ''' Mirrors the main call loop, but every call row is routed through the report-specific
        ''' hook to a detail row. The account's call count and minutes are then added once to the
        ''' call-charge column of the count and minutes rows.
        ''' </summary>
        Private Sub UpdateCallsForAccountDetail(passDetail As PassDetailData)
            Dim callDetailUpdateData As New CallDetailUpdateData(passDetail)
            For Each drHistory As DataRow In passDetail.LstBills
                Me.m_billHelper.CurrentRow = drHistory

                Dim dtCall As DataTable = Me.GetCallData(Me.m_billHelper.Guid)
                For Each drCDR As DataRow In dtCall.Rows
                    Me.m_callHelper.CurrentRow = drCDR

                    Me.UpdateCallsForAccountDetail_UpdateCallGroup(callDetailUpdateData)

                Next

            Next

            Me.IncrementTotals_FillColumn(callDetailUpdateData.TotalCalls, Me.m_drTotalCount, Me.m_dcTotalCallCharge, True)
            Me.IncrementTotals_FillColumn(callDetailUpdateData.TotalMinutes, Me.m_drTotalMinutes, Me.m_dcTotalCallCharge, True)

        End Sub

        ''' <summary>
        ''' DrResults is cleared first, so a row the hook rejects cannot receive values meant for
        ''' the previous row.
        ''' </summary>
        Private Sub UpdateCallsForAccountDetail_UpdateCallGroup(detailData As CallDetailUpdateData)
            detailData.DrResults = Nothing
            If Me.UpdateCallsForAccountDetail__UpdateReportSpecificData(detailData) = False Then
                Exit Sub
            End If

            Me.UpdateCallsForAccountDetail__UpdateGeneralData(detailData)

        End Sub

        ''' <summary>
        ''' Adds one call row into its detail row. With separate call types, it adds the per-type
        ''' charge, count and minutes. A positive Cost goes into the call charge and reimbursable
        ''' total; a positive MissionCost goes into the mission call charge and mission total. Count
        ''' and minutes then go into the row's own call columns and the running totals.
        ''' </summary>
        Private Sub UpdateCallsForAccountDetail__UpdateGeneralData(detailData As CallDetailUpdateData)
            Dim charge As Decimal
            Dim callType As String = m_callHelper.CallType
            Dim cCount As Integer = m_callHelper.CallCount
            Dim cMinutes As Decimal = CDec(m_callHelper.TotalMinutes)

            If m_reportHelper.ShowSeparateCallTypes Then
                charge = m_callHelper.Cost
                If charge = 0 Then charge = m_callHelper.MissionCost

                Me.UpdateFieldTotal(callType, detailData.DrResults, charge, Me.m_lstCallTypeColumns)
                Me.UpdateFieldTotal(callType, Me.m_drTotalCount, cCount, Me.m_lstCallTypeColumns)
                Me.UpdateFieldTotal(callType, Me.m_drTotalMinutes, cMinutes, Me.m_lstCallTypeColumns)
            End If

            If m_callHelper.Cost > 0 Then
                Me.UpdateFieldTotal(Me.m_schBill.Fn(Schema.BilledHistory.Fields.Total_Call_Charge, False), detailData.DrResults,
                                    m_callHelper.Cost, Me.m_lstCallTypeColumns)
                Me.UpdateFieldTotal(m_reportHelper.ReportField.FnReimbursableTotal, detailData.DrResults,
                                    m_callHelper.Cost, Me.m_lstCallTypeColumns)
            End If

            If m_callHelper.MissionCost > 0 Then
                Me.UpdateFieldTotal(Me.m_schBill.Fn(Schema.BilledHistory.Fields.Mission_Funded_Call_Charge, False), detailData.DrResults,
                                    m_callHelper.MissionCost, Me.m_lstCallTypeColumns)
                Me.UpdateFieldTotal(m_reportHelper.ReportField.FnMissionFundedTotal, detailData.DrResults,
                                    m_callHelper.MissionCost, Me.m_lstCallTypeColumns)
            End If


            Me.UpdateFieldTotal(m_reportHelper.ReportField.FnTotalCharge, detailData.DrResults, charge, Me.m_lstCallTypeColumns)

            Me.UpdateFieldTotal(m_callHelper.FnTotalCalls, detailData.DrResults, cCount, Me.m_lstCallTypeColumns)
            Me.UpdateFieldTotal(m_callHelper.FnTotalMinutes, detailData.DrResults, cMinutes, Me.m_lstCallTypeColumns)

            detailData.TotalCalls += cCount
            detailData.TotalMinutes += cMinutes

        End Sub

        ''' <summary>
        ''' Detail reports do not break out vendors. The flag is switched off so RearrangeResults
        ''' and the summary skip vendor columns, and the user is warned unless a single account was
        ''' requested directly.
        ''' </summary>
        Protected Overrides Sub InitializeVendorInfo_DoInit(dtResult As DataTable, p_modelState As ModelState)
            m_reportHelper.ShowSeparateVendorCharges = False

            If Not Me.m_reportHelper.QueryAccountGuidDirect Then
                Me.AddWarningToModelState(p_modelState, "Note: Vendor charges cannot be shown separately for this report type.")
            End If

        End Sub

#End Region

#Region "Abstract Methods and Supporting Methods"
        ''' <summary>
        ''' Hooks return False to drop the current item. On True they must leave DrResults set to a
        ''' row of the result table, creating it and storing it in DictDetail when it is new.
        ''' </summary>
        Protected MustOverride Function UpdateChargesForAccountDetailBase__UpdateReportSpecificData(detailData As PassChargeDetailUpdateData) As Boolean
        Protected MustOverride Function UpdateCallsForAccountDetail__UpdateReportSpecificData(detailData As CallDetailUpdateData) As Boolean
#End Region

    End Class


#Region "Summaries"

    ''' <summary>
    ''' Detail rows per directory number for calls and per assignment name for charges. Both go into
    ''' the detail column and are keyed by that text in the same dictionary.
    ''' </summary>
    Private Class ReportDetailChargeSummaryByExtension
        Inherits ReportDetailBase

        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        ''' <summary>
        ''' Also exposes the filtered account table to the caller under SecondaryDataTable.
        ''' </summary>
        Protected Overrides Sub BuildReport_ByReportType(p_modelState As ModelState, ByRef dtResult As DataTable)
            MyBase.BuildReport_ByReportType(p_modelState, dtResult)
            p_modelState.HashTable("SecondaryDataTable") = m_dtAccount
        End Sub

        Protected Overrides Function CreateCallHelper() As BaseCallHistory
            Return New HistoryByCallTypeAndExtension(New Unique.CAIRS.Common.Schema.BilledAssignmentCallsByTypeAndExtension, Nothing)
        End Function

        ''' <summary>
        ''' A new row takes the account columns from the current account, so each new key starts a
        ''' row already labelled with its account.
        ''' </summary>
        Protected Overrides Function UpdateCallsForAccountDetail__UpdateReportSpecificData(detailData As CallDetailUpdateData) As Boolean
            If detailData.PassDetail.DictDetail.TryGetValue(m_callHelper.DirectoryNumber, detailData.DrResults) = False Then
                detailData.DrResults = detailData.PassDetail.DtResult.NewRow
                detailData.DrResults(m_reportHelper.ReportField.FnDetailData) = m_callHelper.DirectoryNumber
                Me.TransferRowData(detailData.PassDetail.DrAccount, detailData.DrResults)
                detailData.PassDetail.DictDetail.Add(m_callHelper.DirectoryNumber, detailData.DrResults)
            End If

            Return True

        End Function

        Protected Overrides Function UpdateChargesForAccountDetailBase__UpdateReportSpecificData(detailData As PassChargeDetailUpdateData) As Boolean
            If detailData.PassDetail.DictDetail.TryGetValue(detailData.BillChargeHelperBase.Values.AssignmentName, detailData.DrResults) = False Then
                detailData.DrResults = detailData.PassDetail.DtResult.NewRow
                detailData.DrResults(m_reportHelper.ReportField.FnDetailData) = detailData.BillChargeHelperBase.Values.AssignmentName
                Me.TransferRowData(detailData.PassDetail.DrAccount, detailData.DrResults)
                detailData.PassDetail.DictDetail.Add(detailData.BillChargeHelperBase.Values.AssignmentName, detailData.DrResults)
            End If

            Return True
        End Function

#Region "Assignment One-Time Charge"
        Protected Overrides Function InitAssnOneTimeHelper() As BillReportChargeBase
            Return New BillReportChargeBase(New Unique.CAIRS.Common.Schema.View.BillReportOneTimeByAssignment, Nothing)
        End Function

#End Region

#Region "Assignment Recurring Charge"

        Protected Overrides Function InitAssnRecurringHelper() As BillReportChargeBase
            Return New BillReportChargeBase(New Unique.CAIRS.Common.Schema.View.BillReportRecurringByAssignment, Nothing)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Adds organization filtering shared by the organization-based detail reports, plus a hook for
    ''' choosing which organization a row is reported under.
    ''' </summary>
    Private MustInherit Class ReportDetailOrgSummaryBase
        Inherits ReportDetailBase
        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        ''' <summary>
        ''' By default, each item is reported under its own organization.
        ''' </summary>
        Protected Overridable Function ChooseOrgGUIDForReport(childOrgGUID As Guid, passData As PassDetailData) As Guid
            Return childOrgGUID

        End Function

        ''' <summary>
        ''' First applies the user's limit: an organization outside the user's list is kept only if
        ''' an ancestor is in it, found by walking parents until Guid.Empty. Then, for
        ''' Organization_And_Children scope with an organization set, the item must be that
        ''' organization or one below it.
        ''' </summary>
        Protected Function ShouldIncludeOrganization(orgGUID As Guid, passData As PassDetailData) As Boolean

            If m_generateHelper.UserPrivs.LimitBillingDetailByOrganization Then
                Dim foundRelation As Boolean = False

                If Not m_generateHelper.UserPrivs.OrgIDList.ContainsKey(orgGUID) Then
                    passData.InitializeOrgHeirarchyIfNeeded(Me)

                    Dim orgTestData As New OrgHeirarchyData.OrganizationChildTestData

                    Dim parentGuid As Guid = orgGUID

                    While parentGuid <> Guid.Empty

                        parentGuid = passData.OrgHeirarchy.GetParentGUID(parentGuid)

                        If m_generateHelper.UserPrivs.OrgIDList.ContainsKey(parentGuid) Then
                            foundRelation = True
                            Exit While
                        End If

                    End While

                    If foundRelation = False Then Return False

                End If
            End If

            If m_reportHelper.OrganizationLimitScope = DTO.Table.BillingReportTemplate.OrgLimitScope.Organization_And_Children Then
                If m_reportHelper.OrganizationGUID <> Guid.Empty Then
                    passData.InitializeOrgHeirarchyIfNeeded(Me)

                    Dim orgTestData As New OrgHeirarchyData.OrganizationChildTestData
                    orgTestData.ParentOrgGUID = m_reportHelper.OrganizationGUID
                    orgTestData.OrgGUIDToTest = orgGUID

                    If passData.OrgHeirarchy.IsDescendantOfOrganization(orgTestData) = False Then
                        Return False
                    End If
                End If
            End If

            Return True

        End Function

    End Class

    ''' <summary>
    ''' One detail row per organization chosen by ChooseOrgGUIDForReport. The row is keyed by the
    ''' GUID string, with the name in the detail column and the GUID in the hidden lookup column.
    ''' </summary>
    Private Class ReportDetailChargeSummaryByOrganization
        Inherits ReportDetailOrgSummaryBase
        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        Protected Overrides Function CreateCallHelper() As BaseCallHistory
            Return New HistoryBySiteAndOrganization(New Unique.CAIRS.Common.Schema.BilledAssignmentCallsBySiteAndOrganization, Nothing)
        End Function

        Protected Overrides Function UpdateCallsForAccountDetail__UpdateReportSpecificData(detailData As CallDetailUpdateData) As Boolean
            If Me.ShouldIncludeOrganization(m_callHelper.OrgGUID, detailData.PassDetail) = False Then
                Return False
            End If

            Dim orgGuidForReport As Guid = Me.ChooseOrgGUIDForReport(m_callHelper.OrgGUID, detailData.PassDetail)

            ' The GUID's string form is the key, so an account's rows sort by GUID text, not by
            ' organization name.
            If detailData.PassDetail.DictDetail.TryGetValue(orgGuidForReport.ToString, detailData.DrResults) = False Then
                detailData.DrResults = detailData.PassDetail.DtResult.NewRow
                detailData.DrResults(m_reportHelper.ReportField.FnLookupGUID) = orgGuidForReport
                detailData.DrResults(m_reportHelper.ReportField.FnDetailData) = Me.TranslateOrgGuidToName(orgGuidForReport)
                Me.TransferRowData(detailData.PassDetail.DrAccount, detailData.DrResults)
                detailData.PassDetail.DictDetail.Add(orgGuidForReport.ToString, detailData.DrResults)
            End If

            Return True

        End Function

        Protected Overrides Function UpdateChargesForAccountDetailBase__UpdateReportSpecificData(detailData As PassChargeDetailUpdateData) As Boolean
            Dim orgGuid As Guid = detailData.BillChargeHelperBase.Values.OrgGUID

            If Me.ShouldIncludeOrganization(orgGuid, detailData.PassDetail) = False Then
                Return False
            End If

            Dim orgGuidForReport As Guid = Me.ChooseOrgGUIDForReport(orgGuid, detailData.PassDetail)

            If detailData.PassDetail.DictDetail.TryGetValue(orgGuidForReport.ToString, detailData.DrResults) = False Then
                detailData.DrResults = detailData.PassDetail.DtResult.NewRow
                detailData.DrResults(m_reportHelper.ReportField.FnLookupGUID) = orgGuidForReport
                detailData.DrResults(m_reportHelper.ReportField.FnDetailData) = Me.TranslateOrgGuidToName(orgGuidForReport)
                Me.TransferRowData(detailData.PassDetail.DrAccount, detailData.DrResults)
                detailData.PassDetail.DictDetail.Add(orgGuidForReport.ToString, detailData.DrResults)
            End If

            Return True

        End Function

#Region "Assignment One-Time Charge"
        Protected Overrides Function InitAssnOneTimeHelper() As BillReportChargeBase
            Return New BillReportChargeBase(New Unique.CAIRS.Common.Schema.View.BillReportOneTimeByOrganization, Nothing)
        End Function

#End Region

#Region "Assignment Recurring Charge"

        Protected Overrides Function InitAssnRecurringHelper() As BillReportChargeBase
            Return New BillReportChargeBase(New Unique.CAIRS.Common.Schema.View.BillReportRecurringByOrganization, Nothing)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Reports items under the highest ancestor that the account itself is associated with.
    ''' </summary>
    Private Class ReportDetailChargeSummaryByAccountsTopOrganization
        Inherits ReportDetailChargeSummaryByOrganization
        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        ''' <summary>
        ''' Walks up to 255 ancestors, remembering the last one the account owns. For D under C
        ''' under B under A, with the account owning C and A, the walk sees C (kept), B (not owned)
        ''' and A (kept), and returns A. With no owned ancestor, D itself is returned.
        ''' </summary>
        Protected Overrides Function ChooseOrgGUIDForReport(childOrgGUID As Guid, passData As PassDetailData) As Guid
            passData.InitializeOrgHeirarchyIfNeeded(Me)
            passData.InitializeAccountOrgAssocIfNeeded(Me)

            Dim bestOrgGuid As Guid
            bestOrgGuid = childOrgGUID

            Dim loopCount As Integer = 1
            While loopCount < 256

                childOrgGUID = passData.OrgHeirarchy.GetParentGUID(childOrgGUID)

                If childOrgGUID = Guid.Empty Then
                    Exit While
                End If

                If passData.AccountOrgAssoc.AccountOwnOrganization(childOrgGUID) Then
                    bestOrgGuid = childOrgGUID
                End If

                loopCount += 1
            End While

            Return bestOrgGuid

        End Function
    End Class

    ''' <summary>
    ''' Reports items under their billing-rollup organization through GetRollupOrgGuidForChildOrg.
    ''' </summary>
    Private Class ReportDetailChargeSummaryByRollupOrganizationAndAccount
        Inherits ReportDetailChargeSummaryByOrganization
        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        Protected Overrides Function ChooseOrgGUIDForReport(childOrgGUID As Guid, passData As PassDetailData) As Guid
            passData.InitializeOrgHeirarchyIfNeeded(Me)

            Return passData.OrgHeirarchy.GetRollupOrgGuidForChildOrg(childOrgGUID)

        End Function

    End Class

    ''' <summary>
    ''' Same rollup grouping, then merges the rows for the same rollup organization across accounts
    ''' into one row.
    ''' </summary>
    Private Class ReportDetailChargeSummaryByRollupOrganization
        Inherits ReportDetailChargeSummaryByRollupOrganizationAndAccount
        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        ''' <summary>
        ''' Replaces dtResult through ByRef. The total rows were created from the old table, so they
        ''' are later copied into this one by column name.
        ''' </summary>
        Protected Overrides Sub BuildReport_ByReportType(p_modelState As ModelState, ByRef dtResult As DataTable)
            MyBase.BuildReport_ByReportType(p_modelState, dtResult)
            dtResult = Me.BuildReport_RemoveAccountNumberAndGuid(dtResult)
        End Sub

        ''' <summary>
        ''' Runs before totals are finalized, so only report rows are merged. The first row for each
        ''' lookup GUID is copied; later ones are summed into it, integers included, and its account
        ''' number becomes (multiple accounts). Two accounts with 10.00 and 5.00 under one rollup
        ''' give one row of 15.00.
        ''' </summary>
        Private Function BuildReport_RemoveAccountNumberAndGuid(dtResult As DataTable) As DataTable
            Dim dtNoAccount As DataTable = BuildReport_RemoveAccountNumberAndGuid_Initialize(dtResult)

            Dim fnLookupGuid As Integer = dtResult.Columns(m_reportHelper.ReportField.FnLookupGUID).Ordinal

            Dim htRollups As New Dictionary(Of Guid, DataRow)

            Dim accountCol As Integer = dtNoAccount.Columns(m_schAccount.Fn(Schema.View.BaseAccountConsolidation.Fields.Account_Number, False)).Ordinal

            For Each drResult As DataRow In dtResult.Rows
                Dim lookupGuid As Guid = GuidHelper.ObjectToGuid(drResult(fnLookupGuid))

                Dim newRow As DataRow = Nothing
                If htRollups.TryGetValue(lookupGuid, newRow) = False Then
                    newRow = dtNoAccount.NewRow
                    For Each dc As DataColumn In dtNoAccount.Columns
                        newRow(dc) = drResult(dc.ColumnName)
                    Next

                    dtNoAccount.Rows.Add(newRow)
                    htRollups.Add(lookupGuid, newRow)

                Else 'row was found

                    Me.IncrementTotals(drResult, newRow, True)
                    newRow(accountCol) = "(multiple accounts)"

                End If

            Next

            Return dtNoAccount

        End Function

        ''' <summary>
        ''' Copies every column definition of the result table, so the merged table has the same
        ''' columns.
        ''' </summary>
        Private Function BuildReport_RemoveAccountNumberAndGuid_Initialize(dtResult As DataTable) As DataTable
            Dim dtNoAccount As New DataTable
            For Each dc As DataColumn In dtResult.Columns
                Dim colName As String = dc.ColumnName

                dtNoAccount.Columns.Add(Me.CopyColumnForReport(dc))
            Next
            Return dtNoAccount
        End Function
    End Class

    ''' <summary>
    ''' One detail row per organization and extension pair, carrying the organization name, the
    ''' hidden organization GUID and the extension or assignment name.
    ''' </summary>
    Private Class ReportDetailChargeSummaryByOrgAndExtension
        Inherits ReportDetailOrgSummaryBase
        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        Protected Overrides Function CreateCallHelper() As BaseCallHistory
            Return New HistoryBySiteOrganizationAndExtension(New Unique.CAIRS.Common.Schema.BilledAssignmentCallsBySiteOrganizationAndExtension, Nothing)
        End Function

        ''' <summary>
        ''' The key is the organization GUID text followed by the name, so rows sort by GUID text
        ''' first, then by name.
        ''' </summary>
        Private Function GetOrgAndExtensionDetailKey(orgGUID As Guid, assnName As String) As String
            Return orgGUID.ToString & assnName  'possibly not large enough for a unique key.
        End Function

        Protected Overrides Function UpdateCallsForAccountDetail__UpdateReportSpecificData(detailData As CallDetailUpdateData) As Boolean
            If Me.ShouldIncludeOrganization(m_callHelper.OrgGUID, detailData.PassDetail) = False Then
                Return False
            End If

            Dim detailKey As String = Me.GetOrgAndExtensionDetailKey(m_callHelper.OrgGUID, m_callHelper.DirectoryNumber)

            If detailData.PassDetail.DictDetail.TryGetValue(detailKey, detailData.DrResults) = False Then
                detailData.DrResults = detailData.PassDetail.DtResult.NewRow
                detailData.DrResults(m_reportHelper.ReportField.FnLookupGUID) = m_callHelper.OrgGUID
                detailData.DrResults(m_reportHelper.ReportField.FnDetailData) = Me.TranslateOrgGuidToName(m_callHelper.OrgGUID)
                detailData.DrResults(m_reportHelper.ReportField.FnAdditionalDetail) = m_callHelper.DirectoryNumber
                Me.TransferRowData(detailData.PassDetail.DrAccount, detailData.DrResults)
                detailData.PassDetail.DictDetail.Add(detailKey, detailData.DrResults)
            End If

            Return True

        End Function

        ''' <summary>
        ''' Charges go through ChooseOrgGUIDForReport, so a subclass can report them under a
        ''' different organization.
        ''' </summary>
        Protected Overrides Function UpdateChargesForAccountDetailBase__UpdateReportSpecificData(detailData As PassChargeDetailUpdateData) As Boolean
            Dim chargeHelperValues As BillReportChargeBase.FieldValueClass = detailData.BillChargeHelperBase.Values

            If Me.ShouldIncludeOrganization(chargeHelperValues.OrgGUID, detailData.PassDetail) = False Then
                Return False
            End If

            Dim orgGuidForReport As Guid = Me.ChooseOrgGUIDForReport(chargeHelperValues.OrgGUID, detailData.PassDetail)

            Dim detailKey As String = Me.GetOrgAndExtensionDetailKey(orgGuidForReport, chargeHelperValues.AssignmentName)
            chargeHelperValues = Nothing

            If detailData.PassDetail.DictDetail.TryGetValue(detailKey, detailData.DrResults) = False Then
                detailData.DrResults = detailData.PassDetail.DtResult.NewRow
                detailData.DrResults(m_reportHelper.ReportField.FnLookupGUID) = orgGuidForReport
                detailData.DrResults(m_reportHelper.ReportField.FnDetailData) = Me.TranslateOrgGuidToName(orgGuidForReport)
                detailData.DrResults(m_reportHelper.ReportField.FnAdditionalDetail) = detailData.BillChargeHelperBase.Values.AssignmentName
                Me.TransferRowData(detailData.PassDetail.DrAccount, detailData.DrResults)
                detailData.PassDetail.DictDetail.Add(detailKey, detailData.DrResults)
            End If

            Return True

        End Function

#Region "Assignment One-Time Charge"
        Protected Overrides Function InitAssnOneTimeHelper() As BillReportChargeBase
            Return New BillReportChargeBase(New Unique.CAIRS.Common.Schema.View.BillReportOneTimeByOrgAndAssignment, Nothing)
        End Function

#End Region

#Region "Assignment Recurring Charge"

        Protected Overrides Function InitAssnRecurringHelper() As BillReportChargeBase
            Return New BillReportChargeBase(New Unique.CAIRS.Common.Schema.View.BillReportRecurringByOrgAndAssignment, Nothing)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Reports charge rows under their billing-rollup organization.
    ''' </summary>
    Private Class ReportDetailChargeSummaryByRollupOrgAndExtension
        Inherits ReportDetailChargeSummaryByOrgAndExtension
        Friend Sub New(p_generateHelper As GenerateReportHelper)
            MyBase.New(p_generateHelper)
        End Sub

        Protected Overrides Function ChooseOrgGUIDForReport(childOrgGUID As Guid, passData As PassDetailData) As Guid
            passData.InitializeOrgHeirarchyIfNeeded(Me)

            Return passData.OrgHeirarchy.GetRollupOrgGuidForChildOrg(childOrgGUID)

        End Function

    End Class
#End Region

#End Region

    ''' <summary>
    ''' Holds the privileges, model state and template wrapper for one generation run, and chooses
    ''' the builder; builders read these back through the properties.
    ''' </summary>
    Private Class GenerateReportHelper
        Private m_userPrivs As Common.Privileges
        Private m_reportModelState As ModelState
        Private m_reportHelper As Helpers.Billing.ReportTemplate

        Friend Sub New(p_userPrivs As Common.Privileges)
            Me.m_userPrivs = p_userPrivs
        End Sub

        Public Property UserPrivs As Common.Privileges
            Get
                Return Me.m_userPrivs
            End Get
            Private Set(value As Common.Privileges)
                Me.m_userPrivs = value
            End Set
        End Property

        Public Property ReportModelState As ModelState
            Get
                Return Me.m_reportModelState
            End Get
            Private Set(value As ModelState)
                Me.m_reportModelState = value
            End Set
        End Property

        Public Property ReportHelper As Helpers.Billing.ReportTemplate
            Get
                Return Me.m_reportHelper
            End Get
            Private Set(value As Helpers.Billing.ReportTemplate)
                Me.m_reportHelper = value
            End Set
        End Property

        ''' <summary>
        ''' Reads the template DataSet stored under the template schema's table name and wraps its
        ''' first table, positioned on the first row. An absent DataSet, table or row makes this
        ''' throw.
        ''' </summary>
        Private Function GetReportHelper(p_modelState As ModelState) As Helpers.Billing.ReportTemplate
            Dim dsReport As DataSet = CType(p_modelState.HashTable(BillingReportTemplate.SchReport.TableName), DataSet)
            Dim dtReport As DataTable = dsReport.Tables(0)
            Dim drReport As DataRow = dtReport.Rows(0)

            Dim h As Helpers.Billing.ReportTemplate = New Helpers.Billing.ReportTemplate(BillingReportTemplate.SchReport, dtReport)
            h.CurrentRow = drReport

            Return h

        End Function

        ''' <summary>
        ''' The model state and template must be set before GetReportBase, because it reads the
        ''' selection and the builders read both through the properties.
        ''' </summary>
        Friend Sub GenerateReport(p_modelState As ModelState, forceReportLevel As Nullable(Of DTO.Table.BillingReportTemplate.ReportSelection))
            Me.ReportModelState = p_modelState
            Me.ReportHelper = Me.GetReportHelper(p_modelState)

            If forceReportLevel.HasValue Then
                Me.ReportHelper.ReportSelection = forceReportLevel.Value
            End If

            Dim reportBase As ReportBase = Me.GetReportBase

            reportBase.BuildReport(p_modelState)

        End Sub

        ''' <summary>
        ''' Maps each ReportSelection to its builder; an unmapped value throws ApplicationException
        ''' with the selection in the message.
        ''' </summary>
        Private Function GetReportBase() As ReportBase

            Select Case m_reportHelper.ReportSelection
                Case DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary
                    Return New ReportMainChargeSummary(Me)

                Case DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Extension
                    Return New ReportDetailChargeSummaryByExtension(Me)

                Case DTO.Table.BillingReportTemplate.ReportSelection.Revenue
                    Return New ReportMainRevenue(Me)

                Case DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Organization
                    Return New ReportDetailChargeSummaryByOrganization(Me)

                Case DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Org_And_Extension
                    Return New ReportDetailChargeSummaryByOrgAndExtension(Me)

                Case DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Accounts_Top_Organization
                    Return New ReportDetailChargeSummaryByAccountsTopOrganization(Me)

                Case DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Rollup_Organization_And_Account
                    Return New ReportDetailChargeSummaryByRollupOrganizationAndAccount(Me)

                Case DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Rollup_Organization
                    Return New ReportDetailChargeSummaryByRollupOrganization(Me)

                Case DTO.Table.BillingReportTemplate.ReportSelection.Charge_Summary_By_Rollup_Org_And_Extension
                    Return New ReportDetailChargeSummaryByRollupOrgAndExtension(Me)
                Case Else
                    Throw New ApplicationException(Me.ThrowReportLevelMissingExceptionText)

            End Select

        End Function

        Private ReadOnly Property ThrowReportLevelMissingExceptionText As String
            Get
                Return "The type of report requested does not yet exist.  Please contact your cairs.net administrator.  Report Selection = " & m_reportHelper.ReportSelection.ToString
            End Get
        End Property

    End Class

End Class
