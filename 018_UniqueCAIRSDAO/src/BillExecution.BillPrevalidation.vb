' Holds part of the nested bill manager used during bill execution: releasing its execution
' commands, billing call records into several call-summary tables, and the prevalidation steps run
' before a new bill is built. Prevalidation turns the account's closed and suspended status
' history into date ranges. It uses them to narrow the new bill's period or to refuse a bill for a
' fully closed period unless funding or adjustments are still open. It also checks that the new
' bill starts the day after the last completed bill, fills in the cycle plan and fiscal-year
' range, and derives the previous statement balance. The steps all act on the new
' BillHistoryRecord, and both verification methods read its LstClosedDates, so that list must
' already hold the account's closed ranges when they run.
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.DTO.Table.CostAssignment
Imports Unique.Utilities
Imports Unique.DataAccessLayer
Imports Unique.CAIRS.Common.Helpers.Billing
Imports Unique.DTO.Table.CallManager
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Helpers.Table.Telecom
Imports Unique.DTO.Table.Telecom
Imports Unique.CAIRS.Common.Schema.IntervalReading
Imports Unique.CAIRS.Common.Helpers.Table.Billing
Imports Unique.CAIRS.Common.Helpers.Utility.Billing
Imports Unique.CAIRS.Common.Schema.Util
Imports Unique.CAIRS.Common.Schema.Cycle2000
Imports Unique.DTO.Table.Imports
Imports Unique.DTO.Table.SMDISMBilling
Imports Unique.CAIRS.Common.Helpers.Table.SMDISMBilling
Imports Unique.CAIRS.Common.Schema.BillingLogSMDISM
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CoreBase.DateRange
Imports Unique.CAIRS.Common.Helpers.Billing.Attribute
Imports Unique.CAIRS.Common.Schema.BillingLog
Imports Unique.CoreBase
Imports Unique.DTO.Table.AccountStatusManagement
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setup
Imports Unique.CAIRS.Common.Helpers.Table.Setup
Imports Unique.DAO.Table.ExpenseSharing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing.ExpenseSharing
Imports Unique.DTO.Table.ExpenseSharing
Imports Unique.CAIRS.Common.Helpers.Billing.Checklist
Imports Unique.DTO.Table.Checklist
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.DTO.Table.ServiceManagerLogging
Imports System.Reflection
Imports Unique.CAIRS.Common.Extensions
Imports Unique.CAIRS.Common.Schema.Assignments

Partial Friend Class BillExecution
    Inherits DAOBase

#Region "billing manager helper classes and objects"
    Partial Private Class BillManager
        Inherits DAOBase
        Implements IDisposable

        ''' <summary>
        ''' When True, the call-summary step returns without writing anything, while call records
        ''' are still linked and costed.
        ''' </summary>
        Friend ReadOnly Property ForBalanceOnly As Boolean
            Get
                Return m_forBalanceOnly
            End Get
        End Property

#Region " IDisposable Support "

        ' IDisposable
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' The flag makes repeated Dispose calls release the execution commands only once; it
            ' is set even when called with disposing False, so a later Dispose(True) will not
            ' clean up.
            If Not Me.disposedValue Then
                If disposing Then
                    DoDispose()
                End If
            End If
            Me.disposedValue = True
        End Sub

        Private Sub DoDispose()
            ' The reference is cleared after disposal so nothing in this manager can reach the
            ' disposed commands afterwards.
            ObjectHelper.DisposeExistingObject(m_executionCommands)
            m_executionCommands = Nothing
        End Sub


        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
            Dispose(True)
            ' Cleanup has already run, so finalization is suppressed to avoid a second pass.
            GC.SuppressFinalize(Me)
        End Sub
#End Region

#Region " call records "
        Private Sub ExecuteBill_CallRecords(ByVal newBillRecord As BillHistoryRecord)
            ' Call records are billed only when the account's VoiceMessage value converts to True;
            ' a missing or unconvertible value falls back to False and the whole step is skipped.
            If CBool(ConvHelper.TryBoolean(ExecuteScalarByRecord(Common.Schema.BillingAccount.TblName, Common.Schema.BillingAccount.Fields.VoiceMessage.ToString(), newBillRecord.BillingAccountGUID, "GUID", False), False)) Then
                If m_processManager IsNot Nothing Then
                    m_processManager.UpdateMessage("Billing call records.", NotificationLevel.Diagnostic)
                End If

                ' The special call-type data is loaded once for the account and shared by the
                ' linking, costing and summary steps.
                Dim specialCallTypes As New CallTypeSpecialBillingInfo(newBillRecord.BillingAccountGUID)

                ' Costing and summaries run only when at least one call record was tied to the new
                ' bill; with zero rows there is nothing to cost or summarize.
                Dim rowsAffected As Integer = ExecuteBill_CallRecords_UpdateBilledHistoryReference(newBillRecord, specialCallTypes)
                If rowsAffected > 0 Then
                    ExecuteBill_CallRecords_UpdateCostDetail(newBillRecord, specialCallTypes)
                    ExecuteBill_CallRecords_AddNewCallSummaries(newBillRecord, specialCallTypes)
                End If
            End If
        End Sub

        Private Sub ExecuteBill_CallRecords_AddNewCallSummaries(ByVal newBillRecord As BillHistoryRecord, _
                                                                ByVal specialCallTypes As CallTypeSpecialBillingInfo)

            ' Balance-only bills carry no call summaries.
            If ForBalanceOnly Then
                Exit Sub
            End If

            ' Each summary type is written in a fixed sequence, with a detail log entry before
            ' each, so after a failure the last logged name shows which summary was being built.
            WriteDetailLogMessage("BilledAssignmentCallsByType", "", "")
            ExecuteBill_CallRecords_AddNewGenericCallSummary(New BilledAssignmentCallsByType(), newBillRecord, specialCallTypes)

            WriteDetailLogMessage("BilledAssignmentCallsByExtension", "", "")
            ExecuteBill_CallRecords_AddNewGenericCallSummary(New BilledAssignmentCallsByExtension(), newBillRecord, specialCallTypes)

            WriteDetailLogMessage("BilledAssignmentCallsByTypeAndExtension", "", "")
            ExecuteBill_CallRecords_AddNewGenericCallSummary(New BilledAssignmentCallsByTypeAndExtension(), newBillRecord, specialCallTypes)

            WriteDetailLogMessage("BilledAssignmentCallsBySiteAndOrganization", "", "")
            ExecuteBill_CallRecords_AddNewGenericCallSummary(New BilledAssignmentCallsBySiteAndOrganization(), newBillRecord, specialCallTypes)

            WriteDetailLogMessage("BilledAssignmentCallsByTypeAndAuthCode", "", "")
            ExecuteBill_CallRecords_AddNewGenericCallSummary(New BilledAssignmentCallsByTypeAndAuthCode(), newBillRecord, specialCallTypes)

            WriteDetailLogMessage("BilledAssignmentCallsBySiteOrganizationAndExtension", "", "")
            ExecuteBill_CallRecords_AddNewGenericCallSummary(New BilledAssignmentCallsBySiteOrganizationAndExtension(), newBillRecord, specialCallTypes)
        End Sub
#End Region

#Region " Prevalidation for bill "

        ''' <summary>
        ''' Official accounts consult the reset settings, with the every-bill setting taking
        ''' precedence; the fiscal-year setting is read only when every-bill reset is off. Other
        ''' account types never reset and always carry the balance forward from the last statement.
        ''' </summary>
        Private Sub SetPreviousStatementBalance(ByVal newRecord As BillHistoryRecord, ByVal lastRecord As BillHistoryRecord)
            Dim accountType As Common.Schema.BillingAccount.Account_Type
            Using accTypeLoader As New AccountTypeLoader
                accountType = accTypeLoader.LoadAccountType(newRecord.BillingAccountGUID)
            End Using

            Dim resetBalance As Boolean = False
            Dim resetAnnual As Boolean = False
            Dim resetEveryBill As Boolean = False

            If accountType = Common.Schema.BillingAccount.Account_Type.Official Then


                Using settingloader As New Common.Helpers.DAOCore.Setting.System.LoadValueByName
                    resetEveryBill = settingloader.GetValueAsBoolean("Reset Official Bill Balance Every Bill", _
                                                                        False)
                    If Not resetEveryBill Then
                        resetAnnual = settingloader.GetValueAsBoolean("Reset Official Bill Balance Every Fiscal Year", False)
                    End If

                End Using
            End If

            ' A missing last record (CurrentRow Nothing) counts as a different fiscal year, so an
            ' account's first bill under annual reset starts at zero. Example: last bill in fiscal
            ' year 2020 and new bill in 2021 gives a zero previous balance.
            If resetEveryBill Then
                '' reset the balance to zero every bill
                resetBalance = True
            ElseIf resetAnnual Then
                ' if the fiscal year of this bill and the last bill are different, then reset the statement balance
                If Not lastRecord.CurrentRow Is Nothing AndAlso newRecord.FiscalYear = lastRecord.FiscalYear Then
                    '' Same fiscal year, so do not reset
                Else
                    '' different fiscal year, so reset the balance
                    resetBalance = True
                End If
            End If

            Dim previousBalance As Nullable(Of Decimal)

            If resetBalance Then
                previousBalance = 0D
            Else
                ' Without a reset, the previous balance comes from the last statement through the
                ' balance-data objects built for both records.
                Dim newBalance As IBilledHistoryBalanceData = BaseBilledHistoryBalance.NewBalanceData(newRecord)
                Dim lastBalance As IBilledHistoryBalanceData = BaseBilledHistoryBalance.NewBalanceData(lastRecord)
                ' Both balance objects are marked as not mission-funded-reimbursable before the
                ' carry-forward, so the previous balance is always taken on that basis here.
                Dim missionValue As Boolean = False
                newBalance.SetIsMissionFundedReimbursable(missionValue)
                lastBalance.SetIsMissionFundedReimbursable(missionValue)
                newBalance.SetPreviousBalanceFromLastStatement(lastBalance)
                previousBalance = newBalance.PreviousBalance
            End If


            ' Value is read from the nullable, so an empty PreviousBalance from the balance object
            ' would raise InvalidOperationException instead of storing zero.
            newRecord.PreviousBalance = previousBalance.Value

        End Sub


        ''' <summary>
        ''' One open connection is shared by the account-type loader and the cycle-plan loader, so
        ''' both read through the same connection.
        ''' </summary>
        Private Sub SetBillingCyclePlanReference(ByVal newRecord As BillHistoryRecord, ByVal isBalanceOnly As Boolean)
            Dim manager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
            Using connection As IConnectionManager = manager.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
                Dim dataArgs As New DAODataCommand.ArgsBaseDataCommand
                dataArgs.Connection = connection

                '' get account type
                Using accTypeLoader As New AccountTypeLoader(dataArgs)
                    Dim staccountType As Common.Schema.BillingAccount.Account_Type = accTypeLoader.LoadAccountType(newRecord.BillingAccountGUID)
                    Dim loader As New CyclePlanLoader(manager)
                    loader.AccountType = staccountType
                    Dim plan As Common.Helpers.Utility.Billing.BillingCyclePlan = loader.Load(connection)
                    ' The cycle plan entry is chosen by the bill's end date and the account type.
                    Dim fieldValue As CyclePlan.FieldValueClass = plan.GetBillCyclePlanGUIDFromBillEndDate(newRecord.BillToDate, staccountType)

                    ' In balance-only mode the existing cycle plan reference is kept, but the
                    ' account type and fiscal-year range are still filled in below.
                    If Not isBalanceOnly Then
                        newRecord.BillingCyclePlanGUID = fieldValue.GUID
                    End If
                    newRecord.AccountType = staccountType


                    ' Official accounts take fiscal-year bounds from the cycle plan for the
                    ' record's FiscalYear, and a bill ending before that year's start is rejected
                    ' with the bounds in the message.
                    If staccountType = Common.Schema.BillingAccount.Account_Type.Official Then
                        newRecord.FiscalYearRange.StartDate = plan.GetFiscalYearStartDate(newRecord.FiscalYear)
                        newRecord.FiscalYearRange.EndDate = plan.GetFiscalYearEndDate(newRecord.FiscalYear)
                        If newRecord.BillToDate < newRecord.FiscalYearRange.StartDate Then
                            Throw New UniqueException("The fiscal year for this billing period is not valid.  The fiscal year " & newRecord.FiscalYear & " starts on " & newRecord.FiscalYearRange.StartDate.ToShortDateString & " and ends on " & newRecord.FiscalYearRange.EndDate.Value.ToShortDateString)
                        End If
                    Else
                        ' Non-official accounts use a range from the configured first billing date
                        ' (with a fixed default in code when the setting is absent) through the
                        ' bill's end date.
                        Dim settingloader As New Common.Helpers.DAOCore.Setting.System.LoadValueByName
                        Dim firstOfficialBillDate As Date = settingloader.GetValueAsDate("First_Unofficial_Billing_Date", New Date(2009, 10, 1))

                        newRecord.FiscalYearRange.StartDate = firstOfficialBillDate
                        newRecord.FiscalYearRange.EndDate = newRecord.BillToDate
                    End If
                End Using

            End Using
        End Sub


        ''' <summary>
        ''' Returning Nothing from a Boolean function yields False, so an account with no matching
        ''' row reads as not mission funded.
        ''' </summary>
        Private Function GetAccountMissionFunded(ByVal accountGuid As Guid) As Boolean
            Dim tbl As New Common.Schema.BillingAccount
            Dim missionColumn As String = tbl.Fn(Common.Schema.BillingAccount.Fields.Mission_Funded, False)
            Dim accountGuidColumn As String = tbl.Fn(Common.Schema.BillingAccount.Fields.guid, False)
            Dim sr As New Search.Item(accountGuidColumn, "=", accountGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
            Dim tbldata As DataTable = MyBase.DoSelectWithoutDisplay(tbl.TableName, sr, True, Nothing, 0, "*", Nothing, False)

            'validate records found
            If tbldata.Rows.Count = 0 Then
                Return Nothing
            End If

            Return CBool(tbldata.Rows(0)(missionColumn))
        End Function
        ''' <summary>
        ''' Status records for the account are read in DateApplied order and folded into closed
        ''' ranges, each starting the day after a closure and ending the day before the next
        ''' non-closed status.
        ''' </summary>
        Private Function PrevalidateForNewBill_GetAccountCloseDates(ByVal accountGuid As Guid) As List(Of BillingRange)
            Dim tbl As New DTO.Table.AccountStatusManagement.SchemaName
            Dim dataArgs As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
            dataArgs.SearchGroup.AddItemToSearch(Search.Item.NewIsNullSearch(tbl.FnDateApplied(False), False))
            dataArgs.SearchGroup.AddItemToSearch(New Search.Item(tbl.FnBillingAccountGUID(False), "=", accountGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))

            dataArgs.OrderByDefaultList.Add(New DAODataCommand.SortItem(tbl.FnDateApplied(False)))

            Using loader As New DAODataCommand.StandardLoadByCriteria(Of DTO.Table.AccountStatusManagement.DTOBasic)(dataArgs)
                Dim lst As List(Of DTO.Table.AccountStatusManagement.DTOBasic) = loader.LoadAll
                Dim result As New List(Of BillingRange)
                Dim currentLogRecord As BillingRange = Nothing
                ' Closed and Suspended both open a range only when none is open, so consecutive
                ' closures keep the first start. A closure with no later reactivation leaves a
                ' range with no EndDate.
                For Each statusRecord As DTO.Table.AccountStatusManagement.DTOBasic In lst
                    Select Case statusRecord.Status
                        Case DTO.Table.BillingAccount.Status.Closed, DTO.Table.BillingAccount.Status.Suspended
                            If currentLogRecord Is Nothing Then
                                '' close. create a new close record.
                                currentLogRecord = New BillingRange
                                ' Example: closed on day 10 and reactivated on day 20 gives a
                                ' closed range of days 11 to 19.
                                currentLogRecord.StartDate = DateAdd(DateInterval.Day, 1, statusRecord.DateApplied.Value)
                                result.Add(currentLogRecord)
                            End If
                        Case Else
                            '' active. if there is a close record, then complete the close record
                            If currentLogRecord IsNot Nothing Then
                                currentLogRecord.EndDate = DateAdd(DateInterval.Day, -1, statusRecord.DateApplied.Value)
                                ' Reactivation on the closure day or the next day makes the end
                                ' precede the start (closed day 10, active day 11 gives start 11,
                                ' end 10), so the range is dropped because no full day was closed.
                                If currentLogRecord.StartDate > currentLogRecord.EndDate.Value Then
                                    ' this is an account re-open.
                                    ' remove the close date.
                                    result.Remove(currentLogRecord)
                                End If
                                currentLogRecord = Nothing
                            End If
                    End Select

                Next

                Return result

            End Using

        End Function


        ''' <summary>
        ''' The closed ranges are removed from the bill period, and the result decides whether the
        ''' bill runs as active, runs as closed, or is refused.
        ''' </summary>
        Private Sub PrevalidateForNewBill_VerifyBillShouldRun(ByVal newRecord As BillHistoryRecord, ByVal lastBillRecord As BillHistoryRecord)

            Dim billToCheck As New List(Of BillingRange)
            billToCheck.Add(New BillingRange With {.StartDate = newRecord.BillFromDate _
                                             , .EndDate = newRecord.BillToDate})
            Dim accountCloseDates As New Unique.CoreBase.DateRange.RangeManager(Of BillingRange)
            Dim rangesToBill As List(Of BillingRange) = accountCloseDates.RemoveRangeListFromMasterRangeList(billToCheck, newRecord.LstClosedDates)

            ' canRun is True only when the removal leaves nothing, meaning the whole period falls
            ' in closed time; any remaining range means the account was active for part of it.
            Dim canRun As Boolean = Not rangesToBill.Any

            ' Only the first remaining range is kept. Example: a period of days 1 to 30 with a
            ' closure from day 16 onward is narrowed to days 1 to 15.
            If Not canRun Then
                ' modify the range to bill.
                Dim billRange As BillingRange = rangesToBill.First
                newRecord.BillFromDate = billRange.StartDate
                newRecord.BillToDate = billRange.EndDate.Value
            End If

            ' A wholly closed period may still be billed, with Closed status, when the account has
            ' an open-ended funding record or adjustment; otherwise a
            ' UniqueBillingCanNotRunException stops the bill.
            If canRun Then
                newRecord.AccountStatus = Common.Schema.BillingAccount.Status.Closed

                '' check for pending payments or adjustments
                Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
                Dim tbl As New Common.Schema.BillingAccountFunding
                Dim srhGroup As New Search.Group(Search.SearchOperator.[And])
                Dim columnName As String = tbl.Fn(Common.Schema.BillingAccountFunding.Fields.endDate, False)
                Dim accountColumn As String = tbl.Fn(Common.Schema.BillingAccountFunding.Fields.BillingAccountGUID, False)
                Dim tableName As String = tbl.TableName

                ' A null endDate marks a funding record that is still pending; the second
                ' condition limits the search to this account.
                srhGroup.AddItemToSearch(New Search.Item(columnName, " IS ", DBNull.Value, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                srhGroup.AddItemToSearch(New Search.Item(accountColumn, "=", newRecord.BillingAccountGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                ' Finding a pending funding record is enough, so the adjustment table is checked
                ' only when none exists.
                If RecordInUse(helper, tableName, srhGroup) Then
                    '' close while pending payment
                    Return
                Else
                    Dim tbl2 As New Common.Schema.BillingAccountAdjustment
                    srhGroup = New Search.Group(Search.SearchOperator.[And])
                    columnName = tbl2.Fn(Common.Schema.BillingAccountAdjustment.Fields.endDate, False)
                    accountColumn = tbl2.Fn(Common.Schema.BillingAccountAdjustment.Fields.BillingAccountGUID, False)
                    tableName = tbl2.TableName

                    srhGroup.AddItemToSearch(New Search.Item(columnName, " IS ", DBNull.Value, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                    srhGroup.AddItemToSearch(New Search.Item(accountColumn, "=", newRecord.BillingAccountGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                    If RecordInUse(helper, tableName, srhGroup) Then
                        '' close while pending adjustment
                        Return
                    End If
                End If
                Throw New UniqueBillingCanNotRunException("Bills cannot run for closed accounts unless that account has pending payments or adjustments.")

            Else
                newRecord.AccountStatus = Common.Schema.BillingAccount.Status.Active
            End If

        End Sub

        ''' <summary>
        ''' With no previous bill there is nothing to line up against, so any start date is
        ''' accepted.
        ''' </summary>
        Private Sub PrevalidateForNewBill_VerifyNewBillFollowsLastBill(ByVal newRecord As BillHistoryRecord, ByVal lastRecord As BillHistoryRecord)
            If lastRecord.CurrentRow Is Nothing Then
                Return
            End If

            Dim tbl As New BilledHistory

            Dim closedColumn As String = tbl.Fn(BilledHistory.Fields.StatementBalance, False)

            ' A null StatementBalance on the last bill means its run never finished, and a new
            ' bill cannot be stacked on it until it is rolled back.
            If lastRecord.CurrentRow(closedColumn) Is DBNull.Value Then
                Throw New UniqueException("The previous billing of this account never completed. It needs roll back.")
            End If

            '' we need to skip ranges for closed accounts

            Dim expectedBillDate As Date = DateAdd(DateInterval.Day, 1, lastRecord.BillToDate)

            ' The new bill must start the day after the last bill's end. Starting earlier is an
            ' overlap; starting later leaves a gap that must lie entirely inside closed ranges.
            If expectedBillDate = newRecord.BillFromDate Then
            Else
                '' if it is greater, then that is a problem.
                If expectedBillDate > newRecord.BillFromDate Then
                    Throw New UniqueException("The date range of the current bill overlaps the date range of the previous bill.")
                Else
                    '' if it is lower, see if all of the missing days are from closed account days
                    Dim rngManager As New Unique.CAIRS.Common.Helpers.DAOCore.Billing.RangeManager(Of BillingRange)
                    Dim billingClosedRange As New BillingRange
                    billingClosedRange.StartDate = expectedBillDate
                    billingClosedRange.EndDate = DateAdd(DateInterval.Day, -1, newRecord.BillFromDate)

                    Dim rngToCheck As New List(Of BillingRange)
                    rngToCheck.Add(billingClosedRange)

                    Dim missingRanges As List(Of BillingRange) = rngManager.RemoveRangeListFromMasterRangeList(rngToCheck, newRecord.LstClosedDates)

                    If missingRanges.Any Then
                        Dim missingRange As BillingRange = missingRanges.First
                        ' The message names the start of the first uncovered gap as the from date
                        ' the bill should have used.
                        Throw New UniqueException("The bill from date for this bill should be " & _
                                                  missingRange.StartDate.ToString & ". " & ControlChars.CrLf & _
                                                  "The bill from date of the current bill must be exactly one day later than the bill to date of the previous bill (" & _
                                                  lastRecord.BillToDate.ToString & ") unless the account was closed during the period after the previous bill.")
                    End If

                End If
            End If

        End Sub

        ''' <summary>
        ''' Balance-only mode initialises the statement balance column and then makes the balance
        ''' and account-total columns visible on the record's table.
        ''' </summary>
        Private Sub PrevalidateForNewBill_SetupForCurrentBalanceOnlyMode(ByVal newRecord As BillHistoryRecord)
            newRecord.InitStatementBalanceColumn(Me)

            With newRecord.Table
                Dim tbl As New BilledHistory
                Common.Display.Properties.ColumnVisible(.Columns(tbl.Fn(BilledHistory.Fields.StatementBalance, False)), True) = True
                Common.Display.Properties.ColumnVisible(.Columns(tbl.Fn(BilledHistory.Fields.MissionGroupCurrent, False)), True) = True
                Common.Display.Properties.ColumnVisible(.Columns(tbl.Fn(BilledHistory.Fields.CallAccount, False)), True) = True
                Common.Display.Properties.ColumnVisible(.Columns(tbl.Fn(BilledHistory.Fields.LineAccount, False)), True) = True
                Common.Display.Properties.ColumnVisible(.Columns(tbl.Fn(BilledHistory.Fields.CreditAccount, False)), True) = True
                Common.Display.Properties.ColumnVisible(.Columns(tbl.Fn(BilledHistory.Fields.ListAccount, False)), True) = True

            End With
        End Sub

#End Region

    End Class
#End Region

End Class
