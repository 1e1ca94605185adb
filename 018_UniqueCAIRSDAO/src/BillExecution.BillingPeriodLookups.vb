' Provides the billing-period lookups for a bill: date ranges, certified-bill records,
' billed-history GUIDs, billing-period lists and fiscal-year lists, plus caption setup for the
' combined summary table. Each Do_ handler reads its inputs from the ModelState HashTable and
' builds SQL through a DAOCommandBuilder on a fresh DAOHelper. It then runs the query and writes
' the result back into the same HashTable, usually under "DataSet" and once under "ReturnValue".
' That HashTable is the only state the handlers share, so a caller must load the expected keys
' before the call and read the result key after it. The same fiscal-year CASE expression appears
' in three queries, so all of them bucket dates identically. GetYear and GetYearForAll only build
' commands, and their Do_ wrappers execute them.
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports System.Data
Imports System.Data.Common

Partial Friend Class BillExecution
    Inherits DAOBase

#Region "Methods called from DoAction"

    ''' <summary>
    ''' Sets display captions on the "PortalBillCombinedSummary" table inside the DataSet stored
    ''' under "DataSet". Commercial accounts get plain labels, and every other account type gets
    ''' labels prefixed with "Reimbursable". If the table is absent nothing changes. If the
    ''' "DataSet" key is absent, dsBill is Nothing and the Contains call throws
    ''' NullReferenceException.
    ''' </summary>
    Private Sub UpdateCaptionsForPortalBillCombinedSummary(ByVal p_modelState As ModelState,
                                                           ByVal accountType As Schema.BillingAccount.Account_Type)
        Dim dsBill As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        If dsBill.Tables.Contains("PortalBillCombinedSummary") Then
            Dim dt As DataTable = dsBill.Tables("PortalBillCombinedSummary")
            If accountType = Schema.BillingAccount.Account_Type.Commercial Then
                SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Total_OneTime_Charge.ToString, "One-Time Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Total_Recurring_Charge.ToString, "Recurring Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Total_Call_Charge.ToString, "Call Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Total_Call_Charge.ToString, "Charges")
            Else
                SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Total_OneTime_Charge.ToString, "Reimbursable One-Time Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Total_Recurring_Charge.ToString, "Reimbursable Recurring Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Total_Call_Charge.ToString, "Reimbursable Call Charge")
                SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Total_Call_Charge.ToString, "Reimbursable Charges")
            End If
            ' The mission-funded captions sit outside the account-type branch, so both commercial
            ' and non-commercial accounts receive them.
            SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Mission_Funded_OneTime_Charge.ToString, "Mission Funded One-Time Charge")
            SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Mission_Funded_Recurring_Charge.ToString, "Mission Funded Recurring Charge")
            SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Mission_Funded_Call_Charge.ToString, "Mission Funded Call Charge")
            SetColumnCaptionIfColumnExists(dt, Schema.View.PortalBillCombinedSummary.Fields.Mission_Funded_Charges.ToString, "Mission Funded Charges")
        End If
    End Sub

    ''' <summary>
    ''' Lists consolidated bill dates with the newest Bill_To_Date first, narrowed to one billing
    ''' account when an account GUID is supplied.
    ''' </summary>
    Private Sub Do_ListBillDateRange(ByVal p_modelState As ModelState)
        Dim tableConsolidatedBillDate As New Schema.View.PortalConsolidatedBillDate

        ' The ORDER BY text is built once because both DoList branches below need it.
        Dim orderBy As String = " ORDER BY " & tableConsolidatedBillDate.Fn(Schema.View.PortalConsolidatedBillDate.Fields.Bill_To_Date, False) & " DESC"

        Dim AccountGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("AccountGUID"))
        ' An empty GUID means no account was requested. The overload without a search group is
        ' then used with an empty filter string, so every consolidated bill date is listed.
        If AccountGUID <> Guid.Empty Then
            Dim search As New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
            Dim BillingAccountGUIDFn As String = tableConsolidatedBillDate.Fn(Schema.View.PortalConsolidatedBillDate.Fields.BillingAccountGUID, False)
            ' The account GUID goes in as a typed DbType.Guid search item rather than being
            ' concatenated into the SQL text.
            search.AddItemToSearch(New Utilities.Search.Item(BillingAccountGUIDFn, "=", AccountGUID, System.Data.DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            DoList(p_modelState, search, "BillExecution.List.DateRange", orderBy, Nothing)
        Else
            DoList(p_modelState, "BillExecution.List.DateRange", String.Empty, orderBy)
        End If
    End Sub

    ''' <summary>
    ''' Returns the certification details for one account and one billed-history period. It selects
    ''' the account number, certifier, certification date, note, biller, the association GUID, the
    ''' account GUID aliased as "BillingAccountGUID" and the period's from/to dates.
    ''' </summary>
    Private Sub Do_GetCertifiedBillRecord(ByVal p_modelState As ModelState)
        Dim view As New Schema.View.BillingCertifiedBillsList
        Dim tableBilledHistoryCertifyAssoc As New Schema.BilledHistoryCertifyAssoc
        Dim tableBilledHistory As New Schema.BilledHistory
        Dim tableBillingAccount As New Schema.BillingAccount


        Dim ds As New DataSet

        Dim BillingAccountGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("BillingAccountGUID"))
        Dim BillingPeriodGuid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("BillingPeriodGUID"))

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)

        builder.AddRawSQLText("SELECT ")

        builder.AddRawSQLText(tableBillingAccount.Fn(Schema.BillingAccount.Fields.Account_Number, True))

        builder.AddCommaToSQLText()
        builder.AddRawSQLText(view.Fn(Schema.View.BillingCertifiedBillsList.Fields.CertifiedBy))

        builder.AddCommaToSQLText()
        builder.AddRawSQLText(view.Fn(Schema.View.BillingCertifiedBillsList.Fields.Certified_Date))

        builder.AddCommaToSQLText()
        builder.AddRawSQLText(view.Fn(Schema.View.BillingCertifiedBillsList.Fields.Certified_Note))

        builder.AddCommaToSQLText()
        builder.AddRawSQLText(view.Fn(Schema.View.BillingCertifiedBillsList.Fields.BillerOrG2G))

        builder.AddCommaToSQLText()
        builder.AddRawSQLText(tableBilledHistoryCertifyAssoc.Fn(Schema.BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID, True))

        builder.AddCommaToSQLText()
        builder.AddRawSQLText(tableBilledHistoryCertifyAssoc.Fn(Schema.BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID, True))

        builder.AddCommaToSQLText()
        builder.AddRawSQLText(Utilities.ADOMod.SqlFieldNameAs(tableBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, False), tableBillingAccount.TableName, "BillingAccountGUID"))

        builder.AddCommaToSQLText()
        builder.AddRawSQLText(tableBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_From_Date, True))

        builder.AddCommaToSQLText()
        builder.AddRawSQLText(tableBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_To_Date, True))

        builder.AddRawSQLText(" FROM ")
        ' The joins form a chain: the certified-bills view joins the association table on view
        ' GUID = BilledHistoryGUID, the association joins BilledHistory, and BilledHistory joins
        ' BillingAccount. Each join's right table is the next join's left table, so the three
        ' calls must stay in this order.
        builder.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(view.ViewName, view.Fn(Schema.View.BillingCertifiedBillsList.Fields.GUID), tableBilledHistoryCertifyAssoc.TableName, tableBilledHistoryCertifyAssoc.Fn(Schema.BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID, False), True, Nothing, False))
        builder.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(tableBilledHistoryCertifyAssoc.TableName, tableBilledHistoryCertifyAssoc.Fn(Schema.BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID, False), tableBilledHistory.TableName, tableBilledHistory.Fn(Schema.BilledHistory.Fields.GUID, False), False, Nothing, False))
        builder.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(tableBilledHistory.TableName, tableBilledHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False), tableBillingAccount.TableName, tableBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, False), False, Nothing, False))


        builder.AddRawSQLText(" WHERE ")

        ' Both conditions are required. BillingPeriodGUID is matched against BilledHistory's own
        ' GUID, so a "billing period" here is a single BilledHistory row.
        builder.AddSQLExpression(tableBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True), "=", BillingAccountGuid, DbType.Guid)

        builder.AddRawSQLText(" AND ")

        builder.AddSQLExpression(tableBilledHistory.Fn(Schema.BilledHistory.Fields.GUID, True), "=", BillingPeriodGuid, DbType.Guid)

        Dim cmd As DbCommand = builder.BuildDbCommand(True)

        ds = dao.DB.ExecuteDataSet(cmd)
        ' The first result table is renamed to the view name so callers can find it by that name.
        ' This line assumes ExecuteDataSet returned at least one table.
        ds.Tables(0).TableName = view.ViewName

        p_modelState.HashTable.Item("DataSet") = ds

    End Sub

    ''' <summary>
    ''' Looks up the BilledHistory GUID for an account whose Bill_To_Date falls inside the
    ''' FromDate–ToDate range. The result is stored as a Guid under "ReturnValue". Only Bill_To_Date
    ''' is tested and Bill_From_Date is ignored.
    ''' </summary>
    Private Sub Do_GetBilledHistoryGUIDForAcctFromToDates(ByVal p_modelState As ModelState)
        Dim tableBilledHistory As New Schema.BilledHistory

        Dim AccountGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("BillingAccountGUID"))
        Dim StartDate As Date = Utilities.IsItDBNull.GetDate(p_modelState.HashTable.Item("FromDate"))
        Dim EndDate As Date = Utilities.IsItDBNull.GetDate(p_modelState.HashTable.Item("ToDate"))

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(tableBilledHistory.Fn(Schema.BilledHistory.Fields.GUID, False))
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(tableBilledHistory.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(tableBilledHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False), "=", AccountGUID, DbType.Guid)
        builder.AddRawSQLText(" AND (")
        ' The two dates are placed into the SQL text as quoted ToShortDateString values, which
        ' follow the current thread culture and drop any time part. BETWEEN is inclusive, so a
        ' period ending exactly on ToDate matches.
        builder.AddRawSQLText(tableBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_To_Date, False) & " BETWEEN '" & StartDate.ToShortDateString() & "' AND '" & EndDate.ToShortDateString() & "')")

        Dim cmd As DbCommand = builder.BuildDbCommand(True)

        ' ExecuteScalar yields the first column of the first row. When several periods fall in the
        ' range, the query has no ORDER BY, so it does not fix which GUID is returned.
        p_modelState.HashTable.Item("ReturnValue") = Utilities.GuidHelper.ObjectToGuid(dao.DB.ExecuteScalar(cmd))
    End Sub

    ''' <summary>
    ''' Returns every consolidated-charges row for an account number, optionally limited to one
    ''' Bill_To_Date. Both inputs are read from HashTable keys named after the view's field enums.
    ''' </summary>
    Private Sub Do_ListSummarybyDateAndAccount(ByVal p_modelState As ModelState)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)

        Dim tableConsolidatedCharges As New Schema.View.PortalConsolidatedCharges
        Dim billDateObj As Object = p_modelState.HashTable(Schema.View.PortalConsolidatedCharges.Fields.Bill_To_Date.ToString())
        ' CDate(Nothing) yields Date.MinValue, so a missing Bill_To_Date key leads to the date
        ' filter being skipped below. A value that cannot convert to a date throws
        ' InvalidCastException.
        Dim billDate As DateTime = CDate(billDateObj)
        Dim accountNumberObj As Object = p_modelState.HashTable(Schema.View.PortalConsolidatedCharges.Fields.Account_Number.ToString())
        Dim accountNumber As String = CStr(accountNumberObj)

        Dim ds As New DataSet

        Dim builder As New DAOHelper.DAOCommandBuilder(dao)

        Dim adapter As DbDataAdapter

        adapter = dao.GetAdapterWithCommandBuilder

        Dim connection As DbConnection = dao.DB.CreateConnection()

        builder.AddRawSQLText("SELECT * FROM ")
        builder.AddRawSQLText(tableConsolidatedCharges.ViewName)
        builder.AddRawSQLText(" WHERE ")
        ' " AND " is added only together with the date condition, so the WHERE clause always ends
        ' with the account-number comparison and is never left dangling.
        If billDate <> DateTime.MinValue Then
            builder.AddSQLExpression(tableConsolidatedCharges.Fn(Schema.View.PortalConsolidatedCharges.Fields.Bill_To_Date, False), "=", billDate, DbType.Date)
            builder.AddRawSQLText(" AND ")
        End If
        builder.AddSQLExpression(tableConsolidatedCharges.Fn(Schema.View.PortalConsolidatedCharges.Fields.Account_Number, False), "=", accountNumber, DbType.String)

        ' The built command is given an unopened connection. DbDataAdapter.Fill opens a closed
        ' connection for the duration of the fill and closes it again afterwards.
        adapter.SelectCommand = builder.BuildDbCommand(True)
        adapter.SelectCommand.Connection = connection
        adapter.Fill(ds)

        p_modelState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Lists the billing periods (GUID plus formatted from/to dates) for one account, optionally
    ''' restricted to a fiscal year. Fiscal year is computed in a CTE so the outer SELECT can filter
    ''' on it.
    ''' </summary>
    Private Sub Do_GetBillingPeriod(ByVal p_modelState As ModelState)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim tableBilledHistory As New Schema.BilledHistory
        Dim tableBillingAccount As New Schema.BillingAccount
        Dim ds As New DataSet

        Dim builder As New DAOHelper.DAOCommandBuilder(dao)

        ' AccountGUID is required here. A missing key throws NullReferenceException on ToString,
        ' and text that is not a GUID throws FormatException.
        Dim AccountGuid As New Guid(p_modelState.HashTable.Item("AccountGUID").ToString)
        Dim FiscalYear As String = Nothing

        ' FiscalYear is optional, and an empty string is treated the same as an absent key.
        If (p_modelState.HashTable.Contains("FiscalYear") AndAlso Not String.IsNullOrEmpty(p_modelState.HashTable.Item("FiscalYear").ToString)) Then
            FiscalYear = p_modelState.HashTable.Item("FiscalYear").ToString
        End If


        Dim adapter As DbDataAdapter

        adapter = dao.GetAdapterWithCommandBuilder

        Dim connection As DbConnection = dao.DB.CreateConnection()

        builder.AddRawSQLText(String.Format("with myCte ({0}, {1}, {2}, {3}) as (", "GUID", "BillFromDate", "BillToDate", "FiscalYear"))

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(tableBilledHistory.TableName & "." & tableBilledHistory.Fn(Schema.BilledHistory.Fields.GUID, False) & " AS Guid ")

        builder.AddCommaToSQLText()
        ' CONVERT style 7 turns each date into "Mon dd, yy" text, so BillFromDate and BillToDate
        ' come back as strings, not dates.
        builder.AddRawSQLText(" CONVERT(VARCHAR(25),")
        builder.AddRawSQLText(tableBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_From_Date, False) & ",7) AS BillFromDate ")
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(" CONVERT(VARCHAR(25),")
        builder.AddRawSQLText(tableBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_To_Date, False) & ",7) AS BillToDate ")
        ' The first DATEDIFF is <= 0 only when the month is October or later. The second is 12
        ' minus the month, which is never below -92 for a date in its own year. So
        ' October–December dates count toward the next year. A Bill_From_Date in November of year
        ' N gives fiscal year N+1, and one in March gives N.
        builder.AddRawSQLText(String.Format(", case when datediff(mm, {0}, cast('10/01/' + cast(year({0}) as nvarchar(4)) as datetime)) <= 0 and datediff(mm, {0}, cast('12/31/' + cast(year({0}) as nvarchar(4)) as datetime)) >= -92 then year({0}) + 1 else year({0}) end as {1} ", tableBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_From_Date, True), "FiscalYear"))

        builder.AddRawSQLText(" FROM " & tableBilledHistory.TableName)
        builder.AddRawSQLText(" INNER JOIN " & tableBillingAccount.TableName)
        builder.AddRawSQLText(" ON " & tableBilledHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False))
        builder.AddRawSQLText(" = " & tableBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True))
        builder.AddRawSQLText(" WHERE ")
        ' The account filter is applied inside the CTE, so the fiscal-year calculation only runs
        ' over that account's BilledHistory rows.
        builder.AddSQLExpression(tableBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True), " = ", tableBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, False), AccountGuid, DbType.Guid, True)
        builder.AddRawSQLText(") ")

        ' The outer SELECT leaves out the FiscalYear column. That column exists in the CTE only so
        ' it can be filtered on.
        builder.AddRawSQLText(String.Format("select {0}, {1}, {2} from myCte", "GUID", "BillFromDate", "BillToDate"))
        If Not String.IsNullOrEmpty(FiscalYear) Then
            builder.AddRawSQLText(String.Format(" where {0} = ", "FiscalYear"))
            ' The filter value is bound as DbType.Int32, so the FiscalYear text must be
            ' convertible to an integer, such as a four-digit year.
            builder.AddSQLParameter("FiscalYearFilter", FiscalYear, DbType.Int32)

        End If

        adapter.SelectCommand = builder.BuildDbCommand(True)
        adapter.SelectCommand.Connection = connection
        adapter.Fill(ds)

        ' Any earlier "DataSet" entry is removed before the new result is stored.
        If p_modelState.HashTable.ContainsKey("DataSet") Then
            p_modelState.HashTable.Remove("DataSet")
        End If
        p_modelState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Same CTE pattern as Do_GetBillingPeriod, but it returns a month-year label and numeric Year
    ''' and Month columns. Its rows are restricted by a search group stored under
    ''' "SearchController_SearchGroup" rather than by a single account GUID.
    ''' </summary>
    Private Sub Do_GetBillingPeriodNew(ByVal p_modelState As ModelState)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim tableBilledHistory As New Schema.BilledHistory
        Dim tableBillingAccount As New Schema.BillingAccount
        Dim ds As New DataSet

        Dim builder As New DAOHelper.DAOCommandBuilder(dao)

        Dim FiscalYear As String = Nothing

        If (p_modelState.HashTable.Contains("FiscalYear") AndAlso Not String.IsNullOrEmpty(p_modelState.HashTable.Item("FiscalYear").ToString)) Then
            FiscalYear = p_modelState.HashTable.Item("FiscalYear").ToString
        End If


        Dim adapter As DbDataAdapter

        adapter = dao.GetAdapterWithCommandBuilder

        Dim connection As DbConnection = dao.DB.CreateConnection()

        builder.AddRawSQLText(String.Format("with myCte ({0}, {1}, {2}, {3}, {4}) as (", "GUID", "BillDate", "FiscalYear", "Year", "Month"))

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(tableBilledHistory.TableName & "." & tableBilledHistory.Fn(Schema.BilledHistory.Fields.GUID, False) & " AS Guid, ")
        builder.AddRawSQLText(" rtrim(left(CONVERT(VARCHAR(25),")
        ' Style 7 text begins with a three-letter month and a space. LEFT(...,4) keeps "Mon " and
        ' RTRIM removes the space, then a space and the four-digit year are appended. For example,
        ' a Bill_To_Date in November with a Bill_From_Date year of N gives "Nov N". The month
        ' comes from Bill_To_Date and the year from Bill_From_Date.
        builder.AddRawSQLText(tableBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_To_Date, True) & ", 7), 4)) + ' ' + convert(varchar(4), year(" & tableBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_From_Date, True) & ")) AS BillDate ")
        builder.AddRawSQLText(String.Format(", case when datediff(mm, {0}, cast('10/01/' + cast(year({0}) as nvarchar(4)) as datetime)) <= 0 and datediff(mm, {0}, cast('12/31/' + cast(year({0}) as nvarchar(4)) as datetime)) >= -92 then year({0}) + 1 else year({0}) end as {1} ", tableBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_From_Date, True), "FiscalYear"))
        ' Year and Month come from Bill_From_Date and are returned as numbers, so callers can sort
        ' or group without parsing the BillDate label.
        builder.AddRawSQLText(String.Format(", year({0}) as [Year], month({0}) as [Month] ", tableBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_From_Date, True)))

        builder.AddRawSQLText(" FROM " & tableBilledHistory.TableName)
        builder.AddRawSQLText(" INNER JOIN " & tableBillingAccount.TableName)
        builder.AddRawSQLText(" ON " & tableBilledHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False))
        builder.AddRawSQLText(" = " & tableBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True))

        ' The search group must already be in the HashTable. Its conditions land inside the CTE,
        ' so they test the raw BilledHistory and BillingAccount columns before the fiscal-year
        ' filter in the outer SELECT is applied.
        Dim search As Utilities.Search.Group = CType(p_modelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)
        builder.AddWhereClauseFromSearchGroup(search, True)

        builder.AddRawSQLText(") ")

        builder.AddRawSQLText(String.Format("select {0}, {1}, {2}, {3}, {4} from myCte", "GUID", "BillDate", "FiscalYear", "Year", "Month"))
        If Not String.IsNullOrEmpty(FiscalYear) Then
            builder.AddRawSQLText(String.Format(" where {0} = ", "FiscalYear"))
            builder.AddSQLParameter("FiscalYearFilter", FiscalYear, DbType.Int32)

        End If

        adapter.SelectCommand = builder.BuildDbCommand(True)
        adapter.SelectCommand.Connection = connection
        adapter.Fill(ds)

        If p_modelState.HashTable.ContainsKey("DataSet") Then
            p_modelState.HashTable.Remove("DataSet")
        End If
        p_modelState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Lists the account number, GUID and latest billed-from date for each row of the subscriber's
    ''' aggregate view, newest date first. The DataSet table is named after the view.
    ''' </summary>
    Private Sub Do_GetBillingPeriodForSMAllAccNumber(ByVal modelState As ModelState)
        Dim viewPortalBilledDateOrgAggregate As New Schema.View.PortalBilledDateOrgAggregate
        ' SubscriberGUID is read here as a Guid object through CType, whereas
        ' Do_GetBilledHistoryGUIDForSMAllAcc parses the same key from text with CStr.
        Dim subscriberGuid As Guid = CType(modelState.HashTable.Item("SubscriberGUID"), Guid)

        ' The date column name is computed once because both the SELECT list and the ORDER BY use
        ' it.
        Dim billedDateFn As String = viewPortalBilledDateOrgAggregate.Fn(Schema.View.PortalBilledDateOrgAggregate.Fields.BilledHistoryMaxFromDate, False)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(viewPortalBilledDateOrgAggregate.Fn(Schema.View.PortalBilledDateOrgAggregate.Fields.AccountNumber, False))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(viewPortalBilledDateOrgAggregate.Fn(Schema.View.PortalBilledDateOrgAggregate.Fields.GUID, False))
        builder.AddCommaToSQLText()
        builder.AddRawSQLText(billedDateFn)
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(viewPortalBilledDateOrgAggregate.ViewName)
        builder.AddRawSQLText(" WHERE ")
        Dim billingAccount_SubscriberGUIDFn As String = viewPortalBilledDateOrgAggregate.Fn(Schema.View.PortalBilledDateOrgAggregate.Fields.SubscriberGUID, False)
        builder.AddSQLExpression(billingAccount_SubscriberGUIDFn, "=", subscriberGuid, DbType.Guid)

        builder.AddRawSQLText(" ORDER BY ")
        builder.AddRawSQLText(billedDateFn)
        builder.AddRawSQLText(" DESC")
        Dim ds As New DataSet()
        dao.FillDataset(ds, builder.BuildDbCommand(True), viewPortalBilledDateOrgAggregate.ViewName, False)
        modelState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Returns the GUID and account number of each subscriber account whose invoice from-date and
    ''' to-date both exactly equal the supplied FromDate and ToDate.
    ''' </summary>
    Private Sub Do_GetBilledHistoryGUIDForSMAllAcc(ByVal modelState As ModelState)
        Dim viewPortalAccountsForBilledHistory As New Schema.View.PortalAccountsForBilledHistory
        Dim subscriberGuid As Guid = New Guid(CStr(modelState.HashTable.Item("SubscriberGUID")))
        ' Both dates go through ToString and Convert.ToDateTime, so they are parsed with the
        ' current culture. A missing key throws NullReferenceException.
        Dim startDate As DateTime = Convert.ToDateTime(modelState.HashTable.Item("FromDate").ToString)
        Dim endDate As DateTime = Convert.ToDateTime(modelState.HashTable.Item("ToDate").ToString)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As New DAOHelper.DAOCommandBuilder(dao)

        builder.AddRawSQLText("SELECT ")
        builder.AddRawSQLText(viewPortalAccountsForBilledHistory.Fn(Schema.View.PortalAccountsForBilledHistory.Fields.GUID, False))
        builder.AddCommaToSQLText()
        Dim accountNumberFn As String = viewPortalAccountsForBilledHistory.Fn(Schema.View.PortalAccountsForBilledHistory.Fields.AccountNumber, False)

        builder.AddRawSQLText(accountNumberFn)
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(viewPortalAccountsForBilledHistory.ViewName)
        builder.AddRawSQLText(" WHERE ")

        Dim subscriberGUIDFn As String = viewPortalAccountsForBilledHistory.Fn(Schema.View.PortalAccountsForBilledHistory.Fields.SubscriberGUID, False)
        builder.AddSQLExpression(subscriberGUIDFn, "=", subscriberGuid, DbType.Guid)

        builder.AddRawSQLText(" AND ")
        Dim billFromDateFn As String = viewPortalAccountsForBilledHistory.Fn(Schema.View.PortalAccountsForBilledHistory.Fields.InvoiceBillFromDate, False)
        ' These are equality tests on DbType.DateTime values, so any time-of-day part in the
        ' inputs must match the stored values exactly for a row to be returned.
        builder.AddSQLExpression(billFromDateFn, "=", startDate, DbType.DateTime)
        builder.AddRawSQLText(" AND ")
        Dim billToDateFn As String = viewPortalAccountsForBilledHistory.Fn(Schema.View.PortalAccountsForBilledHistory.Fields.InvoiceBillToDate, False)
        builder.AddSQLExpression(billToDateFn, "=", endDate, DbType.DateTime)
        Dim ds As New DataSet()
        dao.FillDataset(ds, builder.BuildDbCommand(True), viewPortalAccountsForBilledHistory.ViewName, False)
        modelState.HashTable.Item("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Returns the distinct fiscal years, newest first, found in BilledHistory for the accounts
    ''' listed in the "AccountList" DataTable. That table must have a "GUID" column. Fiscal years
    ''' use the same October-start rule as Do_GetBillingPeriod.
    ''' </summary>
    Private Sub Do_GetFiscalYear(ByVal modState As ModelState)
        Dim billedHistoryDAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim billedHistoryBuilder As New DAOHelper.DAOCommandBuilder(billedHistoryDAO)
        Dim billedHistoryTable As New Schema.BilledHistory

        billedHistoryBuilder.AddRawSQLText(String.Format("select distinct case when datediff(mm, {0}, cast('10/01/' + cast(year({0}) as nvarchar(4)) as datetime)) <= 0 and datediff(mm, {0}, cast('12/31/' + cast(year({0}) as nvarchar(4)) as datetime)) >= -92 then year({0}) + 1 else year({0}) end as {2} from {1}", billedHistoryTable.Fn(Schema.BilledHistory.Fields.Bill_From_Date, False), billedHistoryTable.TableName, "FiscalYear"))

        Dim accountListTable As DataTable = CType(modState.HashTable("AccountList"), DataTable)
        Dim accountNumberParams As List(Of DbParameter) = New List(Of DbParameter)

        ' An empty account list adds no WHERE clause at all, so the query then returns the fiscal
        ' years of every BilledHistory row.
        If accountListTable.Rows.Count > 0 Then
            Dim addComma As Boolean = False

            billedHistoryBuilder.AddRawSQLText(String.Format(" where {0} in (", billedHistoryTable.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False)))
            For index As Integer = 0 To accountListTable.Rows.Count - 1
                ' The comma is written before every GUID except the first, which keeps the IN list
                ' well formed.
                If addComma Then billedHistoryBuilder.AddRawSQLText(", ")
                Dim accountRow As DataRow = accountListTable.Rows(index)
                ' Each GUID gets its own parameter, named from the column name plus the row index,
                ' which keeps the names unique. Three rows give names ending in 0, 1 and 2 inside
                ' a single IN (...) list.
                billedHistoryBuilder.AddSQLParameter(String.Format("{0}{1}", billedHistoryTable.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False), index), accountRow.Item("GUID"), DbType.Guid)
                addComma = True
            Next

            billedHistoryBuilder.AddRawSQLText(")")
        End If

        ' ORDER BY may refer to the SELECT alias "FiscalYear", so the CASE expression does not
        ' have to be repeated here.
        billedHistoryBuilder.AddRawSQLText(String.Format(" order by {0} desc", "FiscalYear"))
        ' "AccountList" is consumed here. A second call on the same ModelState without reloading
        ' it reads Nothing and fails with NullReferenceException on Rows.
        modState.HashTable.Remove("AccountList")
        modState.HashTable.Item("DataSet") = billedHistoryDAO.DB.ExecuteDataSet(billedHistoryBuilder.BuildDbCommand(True))
    End Sub

    ''' <summary>
    ''' Stores the distinct stored Fiscal_Year values for one billing account, newest first, under
    ''' "DataSet". AccountGUID must be present and must parse as a GUID.
    ''' </summary>
    Private Sub Do_GetYear(ByVal modelState As ModelState)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)

        Dim billingAccountGuid As Guid = New Guid(modelState.HashTable.Item("AccountGUID").ToString)

        Dim cmd As DbCommand
        Dim ds As DataSet

        cmd = GetYear(dao, billingAccountGuid)

        ds = dao.DB.ExecuteDataSet(cmd)

        ' HashTable.Add throws on an existing key, so any previous "DataSet" entry has to be
        ' removed first.
        If modelState.HashTable.ContainsKey("DataSet") Then modelState.HashTable.Remove("DataSet")
        modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Builds, but does not run, the command that selects the account's distinct Fiscal_Year values
    ''' in descending order. It reads the stored Fiscal_Year column rather than computing one from
    ''' dates with the CASE expression.
    ''' </summary>
    Private Function GetYear(ByVal daoHelper As DAOHelper, ByVal billingAccountGuid As Guid) As DbCommand
        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim billedHistoryTable As New Schema.BilledHistory
        builder.AddRawSQLText("SELECT DISTINCT ")
        builder.AddRawSQLText(billedHistoryTable.Fn(Schema.BilledHistory.Fields.Fiscal_Year, False))
        builder.AddRawSQLText(" FROM " & billedHistoryTable.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(billedHistoryTable.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False), " = ", billedHistoryTable.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, False), billingAccountGuid, DbType.Guid, True)
        builder.AddRawSQLText(" ORDER BY " & billedHistoryTable.Fn(Schema.BilledHistory.Fields.Fiscal_Year, False) & " DESC ")
        Return builder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Subscriber-level counterpart of Do_GetYear: it reads fiscal years through a view keyed by
    ''' SubscriberGUID and replaces "DataSet" in the same way.
    ''' </summary>
    Private Sub Do_GetYearForAllAccNumber(ByVal modelState As ModelState)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)

        Dim subscriberGuid As Guid = New Guid(modelState.HashTable.Item("SubscriberGUID").ToString)

        Dim cmd As DbCommand
        Dim ds As DataSet

        cmd = GetYearForAll(dao, subscriberGuid)

        ds = dao.DB.ExecuteDataSet(cmd)

        If modelState.HashTable.ContainsKey("DataSet") Then modelState.HashTable.Remove("DataSet")
        modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Builds the subscriber fiscal-year command, ordered newest first. The SELECT has no DISTINCT,
    ''' so whether years repeat depends on the rows the view returns.
    ''' </summary>
    Private Function GetYearForAll(ByVal daoHelper As DAOHelper, ByVal subscriberGuid As Guid) As DbCommand
        Dim viewPortalFiscalYearForBilledHistory As New Schema.View.PortalFiscalYearForBilledHistory
        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText("SELECT ")
        Dim fiscalYearFn As String = viewPortalFiscalYearForBilledHistory.Fn(Schema.View.PortalFiscalYearForBilledHistory.Fields.FiscalYear, False)
        builder.AddRawSQLText(fiscalYearFn)
        builder.AddRawSQLText(" FROM ")
        builder.AddRawSQLText(viewPortalFiscalYearForBilledHistory.ViewName)
        builder.AddRawSQLText(" WHERE ")
        Dim subscriberGUIDFn As String = viewPortalFiscalYearForBilledHistory.Fn(Schema.View.PortalFiscalYearForBilledHistory.Fields.SubscriberGUID, False)
        builder.AddSQLExpression(subscriberGUIDFn, "=", subscriberGuid, DbType.Guid)
        builder.AddRawSQLText(" ORDER BY ")
        builder.AddRawSQLText(fiscalYearFn)
        builder.AddRawSQLText(" DESC")
        Return builder.BuildDbCommand(True)
    End Function

#End Region

End Class
