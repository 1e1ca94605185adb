' Works out, for one billing account, where its next billing period starts and whether a bill
' should be made now, using the billing cycle plan rows for the account's type. The constructor
' loads those plan rows once, ordered by From_Date, and GetNextBillHistoryToRun uses them for each
' account. It takes the day after the last billed-to date, or, for an account never billed, a
' start date from ReturnFirstBillFromDateForNewAccount. It then checks status-change rows for a
' closed or suspended state and looks for the plan period that contains that date. When a period
' matches and ShouldBillRunYet agrees, a new bill history row is returned; otherwise the account
' is counted and logged through Progress as unassigned, closed or suspended, or current, and
' Nothing is returned.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Enum

Imports Unique.CAIRS.Common.Schema

Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ConvHelper
Imports Unique.Utilities.GuidHelper

Imports System.Data.Common
Imports Unique.Utilities.DateTimeManip
Imports Unique.CAIRS.Common.Helpers
Imports System.Runtime.CompilerServices

Imports Unique.CoreBase.CoreExceptions

Imports Unique.CoreBase.Root.DAOCore

Friend Partial Class BillExecution
    Inherits DAOBase
    Private Partial Class BillCycleHelper
        Implements System.IDisposable
        ''' <summary>
        ''' Account type whose billing cycle plan rows are loaded; it is copied from the progress
        ''' helper in the constructor.
        ''' </summary>
        Private m_accountType As Schema.BillingAccount.Account_Type
        ''' <summary>
        ''' Fallback bill start date for an account with no created date, billing start, install
        ''' date or work order date; using it sets UsingDefaultDate, so the account is later
        ''' reported as unassigned rather than current.
        ''' </summary>
        Private DefaultBillStartDate As Date
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ''' <summary>
        ''' Fields are set in dependency order: the plan query reads AccountType, m_myDAO and
        ''' SchCycle, so those three must be assigned before ExecuteTotalBill_GetBillCycle runs. The
        ''' plan rows are loaded once here and reused for every account this instance checks.
        ''' </summary>
        Public Sub New(ByVal p_progressHelper As BillProgressHelper, ByVal p_defaultBillStartDate As Date)
            DefaultBillStartDate = p_defaultBillStartDate
            m_accountType = p_progressHelper.AccountType
            m_myDAO = p_progressHelper.myDAO
            m_schCycle = New Common.Schema.BillingCyclePlan
            m_dtCycle = ExecuteTotalBill_GetBillCycle()
            m_progressHelper = p_progressHelper
        End Sub

        ''' <summary>
        ''' Selects every plan row whose Account_Type equals this helper's type, ordered by
        ''' From_Date ascending, so the first row is the earliest period in the calendar year; the
        ''' period loops below rely on that order.
        ''' </summary>
        Private Function ExecuteTotalBill_GetBillCycle() As DataTable
            Dim searchCycle As New Search.Item(SchCycle.Fn(Schema.BillingCyclePlan.Fields.Account_Type, False), "=", AccountType, DbType.Byte, "", Search.SimpleSqlFunctionType.None)
            Return m_myDAO.DoSelectWithoutDisplay(SchCycle.TableName, searchCycle, True, " ORDER BY " & SchCycle.Fn(Schema.BillingCyclePlan.Fields.From_Date, False), 0, "*", Nothing, False)
        End Function

        Public ReadOnly Property AccountType() As Schema.BillingAccount.Account_Type
            Get
                Return m_accountType
            End Get
        End Property

        Public ReadOnly Property SchCycle() As Common.Schema.BillingCyclePlan
            Get
                Return m_schCycle
            End Get
        End Property

        ''' <summary>
        ''' True when the constructor's query returned at least one plan row.
        ''' </summary>
        Public ReadOnly Property HasCyclesDefined() As Boolean
            Get
                Return IsDataTableWithRows(m_dtCycle)
            End Get
        End Property

        ''' <summary>
        ''' Returns a new bill history row for the next period to bill, or Nothing when the account
        ''' has no start date, is closed or suspended at that date, or its matching period is not
        ''' yet due. Only row 0 of dtLastBillHistory is read, so that row's Bill_To_Date alone sets
        ''' where billing resumes. Each path that returns Nothing increments one Progress counter
        ''' and logs the reason.
        ''' </summary>
        Public Function GetNextBillHistoryToRun(ByVal bacGuid As Guid, ByVal schHistory As BilledHistory, ByVal dtLastBillHistory As DataTable,
                                                ByVal schManageAcct As Schema.AccountStatusManagement, ByVal dtManageAcct As DataTable) As DataRow
            Dim todayDate As Date = Now.Date
            Dim nextBillDateData As NextBillDateInfo

            'Determine next bill from date
            If IsDataTableWithRows(dtLastBillHistory) Then
                nextBillDateData = New NextBillDateInfo
                nextBillDateData.NextStartDate = CDate(dtLastBillHistory.Rows(0).Item(schHistory.Fn(BilledHistory.Fields.Bill_To_Date, False)))

                ' Billing resumes the day after the last billed-to date; for example, a last
                ' Bill_To_Date of 31 Mar gives a next start of 1 Apr.
                nextBillDateData.NextStartDate = DateAdd(DateInterval.Day, 1, nextBillDateData.NextStartDate.Value)
            Else
                ' For an account never billed, the start comes from the first-date chain and has
                ' already been moved back to the start of the plan period that contains it.
                nextBillDateData = ReturnFirstBillFromDateForNewAccount(bacGuid, todayDate)
            End If

            ' No value here means no plan period contains the account's first date.
            If Not nextBillDateData.NextStartDate.HasValue Then
                Progress.IncTotalUnassignedAccounts()
                Progress.LogAccountForBillCycle(bacGuid, "Unassigned", String.Empty, String.Empty, False)
                Return Nothing
            End If

            ' Status rows are walked in the order supplied. The scan stops at the first row dated
            ' after the next start date while the last status seen is OPEN; because previousStatus
            ' starts as OPEN, this also applies when no earlier status has been seen. An OPEN row
            ' that follows a non-OPEN status instead moves the next start date forward to that
            ' row's date. Example: next start 1 Mar, rows 10 Jan CLOSED then 5 Apr OPEN: the
            ' second row resets the start to 5 Apr and billing continues. With only the 10 Jan
            ' CLOSED row, the account is skipped.
            If IsDataTableWithRows(dtManageAcct) Then
                Dim effectiveDateColOrdinal As Integer = dtManageAcct.Columns(schManageAcct.Fn(Schema.AccountStatusManagement.Fields.Date_Applied, False)).Ordinal
                Dim statusOrdinal As Integer = dtManageAcct.Columns(schManageAcct.Fn(Schema.AccountStatusManagement.Fields.Status, False)).Ordinal
                Dim drMatch As DataRow = Nothing

                Dim previousStatus As Schema.BillingAccount.Status = Schema.BillingAccount.Status.OPEN
                Dim previousEffectiveDate As Date

                Dim isPriorToNextBilledFrDate As Boolean = False

                For Each dr As DataRow In dtManageAcct.Rows
                    Dim effectiveDate As Date = CDate(dr(effectiveDateColOrdinal))
                    Dim dcStatus As Schema.BillingAccount.Status = CType(CByte(dr(statusOrdinal)), Schema.BillingAccount.Status)

                    ' Memorial_Mark rows neither change previousStatus nor stop the scan.
                    If dcStatus = Schema.BillingAccount.Status.Memorial_Mark Then
                        Continue For
                    End If

                    'DESC: We have an effective date, but may or may not have a effectiveDate that matches our billing period
                    If effectiveDate > nextBillDateData.NextStartDate.Value Then
                        effectiveDate = MakeDateWithNewYear(effectiveDate, effectiveDate.Year)

                        'DESC: If we were on an open record or had not yet found a record we must break out because we are now in the future and have found no record
                        If previousStatus = Schema.BillingAccount.Status.OPEN Then
                            Exit For
                        ElseIf dcStatus = Schema.BillingAccount.Status.OPEN Then
                            nextBillDateData.NextStartDate = effectiveDate
                            isPriorToNextBilledFrDate = True
                        End If
                    End If

                    'DESC: Keep track of the previous values in case we need to reference them
                    previousStatus = dcStatus
                    previousEffectiveDate = effectiveDate
                    drMatch = dr

                    ' Once the start date has been moved to a reopening, that OPEN row is the last
                    ' one recorded, so the check below sees OPEN and the account is billed from
                    ' the new date.
                    If isPriorToNextBilledFrDate Then
                        Exit For
                    End If
                Next

                ' Only the status of the last recorded row matters; earlier rows are overwritten
                ' as the scan advances.
                If Not drMatch Is Nothing Then 'DAY-OF then check new status to see if we should be billing this account id
                    If previousStatus = Schema.BillingAccount.Status.CLOSED OrElse previousStatus = Schema.BillingAccount.Status.SUSPENDED Then
                        Progress.IncTotalClosedOrSuspended()
                        Progress.LogAccountForBillCycle(bacGuid, previousStatus.ToString, String.Empty, String.Empty, False)
                        Return Nothing
                    End If
                End If
            End If
            'set the first start date of the first period

            Dim startDayMonthColOrdinal As Integer = m_dtCycle.Columns(SchCycle.Fn(Schema.BillingCyclePlan.Fields.From_Date, False)).Ordinal
            Dim toDayMonthColOrdinal As Integer = m_dtCycle.Columns(SchCycle.Fn(Schema.BillingCyclePlan.Fields.To_Date, False)).Ordinal
            Dim periodTypeColOrdinal As Integer = m_dtCycle.Columns(SchCycle.Fn(Schema.BillingCyclePlan.Fields.PeriodType, False)).Ordinal

            'Determine next bill to date
            Dim periodStartDate As Date?

            ' Finds the plan period whose month-and-day range contains the next start date. The
            ' first match decides the outcome: either a row is returned, or the loop stops because
            ' that period is not yet due.
            Dim intRow As Integer = 0
            For Each dr As DataRow In m_dtCycle.Rows
                ' The PeriodType column is read as a date and passed to ShouldBillRunYet as the
                ' process date that decides when the period can be billed.
                Dim periodType As Date = CDate(dr(periodTypeColOrdinal))
                Dim fromDayMonth As Date = CDate(dr(startDayMonthColOrdinal))
                Dim toDayMonth As Date = CDate(dr(toDayMonthColOrdinal))

                'End the day to include the last day
                toDayMonth = GetEndOfDayDate(toDayMonth)

                ' Holds the From_Date of the first plan row, which by the query's order is the
                ' earliest period; it is passed to CreateNewBillHistoryRecord along with the
                ' matching row.
                If Not periodStartDate.HasValue Then
                    periodStartDate = fromDayMonth
                End If

                'Find next valid to date
                If IsBetweenDatesIgnoringYear(nextBillDateData.NextStartDate.Value, fromDayMonth, toDayMonth, True) Then
                    'If next bill from is between the period dates, check if enough time has elapsed to perform the bill run
                    'If so, return empty row to be used as dummy row for new bill history record
                    If Not ShouldBillRunYet(nextBillDateData.NextStartDate.Value, fromDayMonth, toDayMonth, periodType, todayDate) Then
                        ' Leaving the loop without returning sends the account to the
                        ' current-or-unassigned reporting below.
                        Exit For
                    End If

                    ' The returned row is built for the matching period from the next start date
                    ' and the period's bounds; To_Date has been stretched to the end of its day,
                    ' so the last day counts as inside the period.
                    Return CreateNewBillHistoryRecord(bacGuid, schHistory, nextBillDateData.NextStartDate.Value, fromDayMonth, toDayMonth, dr, periodStartDate.Value)
                End If
            Next

            'Account is Updated if and only if there is no bill cycle where we can perform a bill run on this account.
            If nextBillDateData.UsingDefaultDate Then
                ' Reaching here means either no plan period contains the next start date or the
                ' matching one is not yet due. An account whose start came from
                ' DefaultBillStartDate is counted as unassigned; any other is counted as current.
                Progress.IncTotalUnassignedAccounts()
                Progress.LogAccountForBillCycle(bacGuid, "Unassigned", String.Empty, String.Empty, False)
            Else
                Progress.IncTotalUpToDate()
                Progress.LogAccountForBillCycle(bacGuid, "Current", String.Empty, String.Empty, False)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Reads Created_Date of the billing account with the given GUID through a general DAO
        ''' manager; the result is Date?, so the caller can fall through to its next source when no
        ''' date comes back.
        ''' </summary>
        Private Function ReturnFirstBillFromDateForNewAccount_GetAccountCreatedDate(ByVal bacGuid As Guid) As Date?
            Dim schBillingAccount As New Schema.BillingAccount
            Dim coreMgr As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
            Dim coreCommand As ICommandBuilder = coreMgr.CreateCommandBuilder

            coreCommand.AddSelectClause()
            coreCommand.AddRawSQLText(schBillingAccount.Fn(Schema.BillingAccount.Fields.Created_Date, False))
            coreCommand.AddFromClause()
            coreCommand.AddRawSQLText(schBillingAccount.TableName)
            coreCommand.AddWhereClause()
            coreCommand.AddSQLExpression(schBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, False), "=", bacGuid, DbType.Guid)

            Using dbCmd As System.Data.Common.DbCommand = coreCommand.BuildDbCommand(True)
                Return TryDate(coreMgr.ExecutionManager.ExecuteScalar(dbCmd))
            End Using
        End Function

        ''' <summary>
        ''' Chooses the first bill start date for an account with no bill history, trying sources in
        ''' order until one gives a date. The order is: the account's Created_Date, the earliest
        ''' Billing_Start_Date of its billed assignment records, the earliest Install_Date of
        ''' equipment service items under the related billed assignment, the earliest
        ''' WorkOrderAssignedDate of its work orders, and finally DefaultBillStartDate. The date is
        ''' then moved back to the From_Date of the plan period that contains it; NextStartDate is
        ''' Nothing when no period contains it.
        ''' </summary>
        Private Function ReturnFirstBillFromDateForNewAccount(ByVal bacGuid As Guid, ByVal currentDate As Date) As NextBillDateInfo
            Dim nextBillDate As New NextBillDateInfo

            'PURPOSE: Look to see if account has any related Billed Assignment Account records and
            '       if found return the smallest date value for Assigned From Date
            Using myDAO As New DAOHelper(Nothing, Nothing, Nothing)
                Dim fromDate As Date?

                fromDate = ReturnFirstBillFromDateForNewAccount_GetAccountCreatedDate(bacGuid)

                If Not fromDate.HasValue Then
                    Dim schBilledAssignmentAccounts As New BilledAssignmentAccounts
                    Dim fromDateCol As String = schBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, False)
                    Dim bacGUIDCol As String = schBilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, False)
                    Dim sql As New DAOHelper.DAOCommandBuilder(myDAO)

                    ' TOP 1 with an ascending ORDER BY returns the earliest Billing_Start_Date for
                    ' the account; the two later queries use the same pattern for their dates.
                    sql.AddRawSQLText("SELECT TOP 1 ")
                    sql.AddRawSQLText(fromDateCol)
                    sql.AddRawSQLText(" FROM ")
                    sql.AddRawSQLText(schBilledAssignmentAccounts.TableName)
                    sql.AddRawSQLText(" WHERE ")
                    sql.AddSQLExpression(bacGUIDCol, "=", bacGuid, DbType.Guid)
                    sql.AddRawSQLText(" ORDER BY ")
                    sql.AddRawSQLText(fromDateCol)

                    Using dbCmd As System.Data.Common.DbCommand = sql.BuildDbCommand(True)
                        fromDate = TryDate(myDAO.DB.ExecuteScalar(dbCmd))
                    End Using
                End If

                If Not fromDate.HasValue Then
                    Using myBillMgr As New BillExecution.BillManager(Nothing, Nothing, Nothing)
                        Dim bacAssocBilledAssnGuid As Guid = myBillMgr.GetBilledAssnGuidForRelatedRecord(New BilledAssignmentBACAssoc(), bacGuid)

                        ' A Guid compared with Nothing is compared with Guid.Empty, so this runs
                        ' only when a related billed assignment was found.
                        If Not bacAssocBilledAssnGuid = Nothing Then
                            Dim schEquipServAssnItem As New Schema.EquipmentServiceAssignedItem
                            Dim fromDateCol As String = schEquipServAssnItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.Install_Date, False)
                            Dim billedAssnGUIDCol As String = schEquipServAssnItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID, False)
                            Dim sql As New DAOHelper.DAOCommandBuilder(myDAO)

                            sql.AddRawSQLText("SELECT TOP 1 ")
                            sql.AddRawSQLText(fromDateCol)
                            sql.AddRawSQLText(" FROM ")
                            sql.AddRawSQLText(schEquipServAssnItem.TableName)
                            sql.AddRawSQLText(" WHERE ")
                            sql.AddSQLExpression(billedAssnGUIDCol, "=", bacAssocBilledAssnGuid, DbType.Guid)
                            sql.AddRawSQLText(" ORDER BY ")
                            sql.AddRawSQLText(fromDateCol)

                            Using dbCmd As System.Data.Common.DbCommand = sql.BuildDbCommand(True)
                                fromDate = TryDate(myDAO.DB.ExecuteScalar(dbCmd))
                            End Using
                        End If
                    End Using
                End If

                If Not fromDate.HasValue Then
                    Dim sql As New DAOHelper.DAOCommandBuilder(myDAO)
                    Dim workOrderMainCols As Schema.WorkOrderMain.Fields = Schema.WorkOrderMain.Fields.WorkOrderAssignedDate
                    Dim workOrderMainFKCol As Schema.WorkOrderMain.Fields = Schema.WorkOrderMain.Fields.AccountGUID

                    sql.AddRawSQLText("SELECT TOP 1 ")
                    ' Column and table names in this query come from enum member names and a
                    ' literal, not from the schema's Fn helper.
                    sql.AddRawSQLText(workOrderMainCols.ToString)
                    sql.AddRawSQLText(" FROM ")
                    sql.AddRawSQLText("WorkOrderMain")
                    sql.AddRawSQLText(" WHERE ")
                    sql.AddSQLExpression(workOrderMainFKCol.ToString, "=", bacGuid, DbType.Guid)
                    sql.AddRawSQLText(" ORDER BY ")
                    sql.AddRawSQLText(workOrderMainCols.ToString)

                    Using dbCmd As System.Data.Common.DbCommand = sql.BuildDbCommand(True)
                        fromDate = TryDate(myDAO.DB.ExecuteScalar(dbCmd))
                    End Using
                End If

                ' UsingDefaultDate is set only on this path; the caller uses it to report the
                ' account as unassigned instead of current.
                If Not fromDate.HasValue Then
                    nextBillDate.UsingDefaultDate = True
                    fromDate = DefaultBillStartDate
                End If

                nextBillDate.NextStartDate = fromDate.Value
            End Using

            'Now that we know a date, find the next date that is valid
            'when comparing a month and day only
            Dim startDayMonthColOrdinal As Integer = m_dtCycle.Columns(SchCycle.Fn(Schema.BillingCyclePlan.Fields.From_Date, False)).Ordinal
            Dim toDayMonthColOrdinal As Integer = m_dtCycle.Columns(SchCycle.Fn(Schema.BillingCyclePlan.Fields.To_Date, False)).Ordinal
            Dim periodTypeColOrdinal As Integer = m_dtCycle.Columns(SchCycle.Fn(Schema.BillingCyclePlan.Fields.PeriodType, False)).Ordinal
            Dim intRow As Integer = 0

            For Each dr As DataRow In m_dtCycle.Rows
                Dim periodType As Date = CDate(dr(periodTypeColOrdinal))
                Dim fromDayMonth As Date = CDate(dr(startDayMonthColOrdinal))
                Dim toDayMonth As Date = CDate(dr(toDayMonthColOrdinal))

                'Find next valid to date
                If IsBetweenDatesIgnoringYear(nextBillDate.NextStartDate.Value, fromDayMonth, toDayMonth, True) = True Then
                    ' The period start takes the year of the found date, except when the period
                    ' crosses the year end and the found date lies in its later months. Example:
                    ' plan 1 Dec–28 Feb and a date of 15 Jan 2020: From month 12 is greater than
                    ' To month 2, and 1 is less than 12, so the year becomes 2019 and the start is
                    ' 1 Dec 2019. A plan of 1 Mar–31 May with 10 Apr 2020 gives 1 Mar 2020.
                    Dim year As Integer = nextBillDate.NextStartDate.Value.Year

                    'If the date is between the start and end dates ignoring the year
                    'BUt if the month of the end of the range is less than the month of the beginning of the range
                    If fromDayMonth.Month > toDayMonth.Month AndAlso nextBillDate.NextStartDate.Value.Month < fromDayMonth.Month Then
                        year -= 1
                    End If

                    nextBillDate.NextStartDate = MakeDateWithNewYear(CDate(dr(startDayMonthColOrdinal)), year)
                    Return nextBillDate
                End If
            Next

            'No cycle defined for account
            nextBillDate.NextStartDate = Nothing
            ' Reached only when no plan row contains the date, including when the plan table has
            ' no rows.
            Return nextBillDate
        End Function

        ''' <summary>
        ''' Decides whether a period can be billed on currentDate; fromDate and toDate play no part.
        ''' Billing is allowed in two cases: currentDate is on or after the process date placed in
        ''' the year of nextBillFromDate, or the process date falls in December and currentDate is
        ''' in January, February or March.
        ''' </summary>
        Private Function ShouldBillRunYet(ByVal nextBillFromDate As Date, ByVal fromDate As Date, ByVal toDate As Date, ByVal billProcessDate As Date, ByVal currentDate As Date) As Boolean
            ' Example: process date 5 Apr and next start 1 Jan 2021 give an effective date of 5
            ' Apr 2021, so a run on 10 Apr 2021 bills and a run on 1 Apr 2021 does not.
            Dim effectiveBillToDate As Date = MakeDateWithNewYear(billProcessDate, nextBillFromDate)

            'DESC: We should bill as the period starts if the run date is after/on the effective date
            If currentDate >= effectiveBillToDate Then Return True

            'DESC: If the process date is in dec, we have a special condition where the dec month should be billed with January
            If billProcessDate.Month = 12 And currentDate.Month < 4 Then Return True

            ' Any other case waits for a later run, and the caller reports the account as current.
            Return False
        End Function
    End Class
End Class
