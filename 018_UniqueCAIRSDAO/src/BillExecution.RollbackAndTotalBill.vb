' Runs queued bill rollbacks and the automatic total-bill cycle. Rollback requests become a search
' over billed history by bill period. Each matching bill is rolled back only if it is its
' account's last bill, and the counts and a summary go back into the model state and onto the
' request row. A total bill deletes empty automatic cycles, reads the enable settings and a
' starting date, then handles official and then unofficial accounts. For each type,
' BillProgressHelper claims or creates a cycle-history row, rolls back incomplete bills and keeps
' running totals while every account of that type gets its next bill. The field m_RollbackGUID
' links request processing to the final status update on the request row.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Attributes
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business
Imports Unique.CUtil
Imports Unique.DTO.Table
Imports Unique.Meta.Process
Imports Unique.Utilities

Partial Friend Class BillExecution
    Inherits DAOBase

#Region "Rollback By Search"

    ''' <summary>
    ''' Loads every request whose status is not Complete, but acts only on rows still InQue; Failed
    ''' and InProcess rows are read and skipped. Each request is marked InProcess and saved before
    ''' DoRollbackBySearch runs, so a request that throws partway stays InProcess instead of being
    ''' picked up again as InQue.
    ''' </summary>
    Friend Sub DoRollbackBySearch_GetDataFromBillRollbackRequestTable(ByVal p_ModelState As Utilities.ModelState)
        Dim schRequest As New BillingRollbackRequest
        Dim schHistory As New BilledHistory
        Dim fnStartDate As String = schRequest.Fn(BillingRollbackRequest.Fields.Start_Date)
        Dim fnEndDate As String = schRequest.Fn(BillingRollbackRequest.Fields.End_Date)
        Dim fnAccountType As String = schRequest.Fn(BillingRollbackRequest.Fields.Account_Type)
        Dim startDate, endDate As Date
        Dim accountType As Byte?
        Dim status As DTO.Table.BillingRollbackRequest.RollbackStatus
        Dim srchItem As New Utilities.Search.Item(schRequest.Fn(BillingRollbackRequest.Fields.Status), "<>", DTO.Table.BillingRollbackRequest.RollbackStatus.Complete, DbType.Byte)
        Dim dtRequests As DataTable = MyBase.DoSelectWithoutDisplay(schRequest.TableName, srchItem, True, Nothing, 0, "*", Nothing, False)
        If dtRequests Is Nothing OrElse Not dtRequests.Rows.Count > 0 Then Return

        Dim srch As Utilities.Search.Group
        For Each drRequest As DataRow In dtRequests.Rows
            DbPause.CheckPauseOrShutdown()
            ' The same hashtable serves every request in the loop, so clearing it stops an earlier
            ' request's account type, search group or totals from leaking into this one.
            p_ModelState.HashTable.Clear()
            accountType = CByte(drRequest(fnAccountType))
            status = CType(CByte(drRequest(schRequest.Fn(BillingRollbackRequest.Fields.Status))), DTO.Table.BillingRollbackRequest.RollbackStatus)
            If status = DTO.Table.BillingRollbackRequest.RollbackStatus.InQue Then
                startDate = CDate(drRequest(fnStartDate))
                endDate = CDate(drRequest(fnEndDate))
                ' DoRollbackFromDataTable reads this field after the rollbacks to find this
                ' request row again and write its final status and message.
                m_RollbackGUID = Utilities.GuidHelper.ObjectToGuid(drRequest(schRequest.Fn(BillingRollbackRequest.Fields.GUID)))
                If accountType.HasValue Then p_ModelState.HashTable(fnAccountType) = accountType

                srch = New Utilities.Search.Group
                ' Billed history matches only when both its from and to dates equal the request's
                ' start and end dates exactly.
                srch.AddItemToSearch(New Utilities.Search.Item(schHistory.Fn(BilledHistory.Fields.Bill_From_Date), "=", startDate, DbType.Date))
                srch.AddItemToSearch(New Utilities.Search.Item(schHistory.Fn(BilledHistory.Fields.Bill_To_Date), "=", endDate, DbType.Date))
                ' DoRollbackBySearch reads the search from this key and throws if it is missing.
                p_ModelState.HashTable("SearchController_SearchGroup") = srch

                drRequest(schRequest.Fn(BillingRollbackRequest.Fields.Status)) = DTO.Table.BillingRollbackRequest.RollbackStatus.InProcess
                MyBase.DoUpdateWithoutDisplay(dtRequests, Nothing)
                DoRollbackBySearch(p_ModelState)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Used both by the request loop above and by BillProgressHelper.RollbackIncompleteBills. Only
    ''' the history GUID and account GUID columns are selected, and their ordinals are handed on so
    ''' the per-row loop can index by position.
    ''' </summary>
    Friend Sub DoRollbackBySearch(ByVal p_ModelState As Utilities.ModelState)
        Dim srch As Utilities.Search.Group = CType(p_ModelState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)
        If srch Is Nothing Then Throw New ApplicationException("No search criteria provided for rollback.")

        Dim schHistory As New BilledHistory
        Dim dtHistory As DataTable = DoSelectWithoutDisplay(schHistory.TableName, srch, False, Nothing, 0, schHistory.Fn(BilledHistory.Fields.GUID) & "," & schHistory.Fn(BilledHistory.Fields.BillingAccountGUID), Nothing, False, False)
        Dim posHistoryGuid As Integer = dtHistory.Columns(schHistory.Fn(BilledHistory.Fields.GUID)).Ordinal
        Dim posAccountGuid As Integer = dtHistory.Columns(schHistory.Fn(BilledHistory.Fields.BillingAccountGUID)).Ordinal
        DoRollbackFromDataTable(p_ModelState, dtHistory, posHistoryGuid, posAccountGuid)
    End Sub

    ''' <summary>
    ''' Returns quietly when there are no rows, leaving the total keys and the request row
    ''' untouched. When the hashtable holds an account type, rows of other types are skipped with
    ''' Continue For and counted in no total. Each remaining row is rolled back or counted as failed
    ''' or not allowed. Example: five rows with three successes, one exception and one older bill
    ''' give a three-line message, and a request row with status Failed.
    ''' </summary>
    Private Sub DoRollbackFromDataTable(ByVal p_ModelState As Utilities.ModelState, ByVal dtHistory As DataTable, ByVal posHistoryGuid As Integer, ByVal posAccountGuid As Integer)
        If Not ADOMod.IsDataTableWithRows(dtHistory) Then Return

        Dim totalSuccess, totalFailed, totalNotAllowed As Integer
        Dim accountType As Schema.BillingAccount.Account_Type?
        Dim keyAccountType As String = Schema.BillingAccount.Fields.Account_Type.ToString()
        If p_ModelState.HashTable.Contains(keyAccountType) Then accountType = CType(CByte(p_ModelState.HashTable(keyAccountType)), Schema.BillingAccount.Account_Type)

        p_ModelState.HashTable("ServiceManagerProcessesName") = "Rollback Billing"

        Dim message As String
        Dim schHistory As BilledHistory
        ' The log helper is sized to every history row, and IncrementRecordNumber runs before the
        ' type filter, so skipped rows still advance the record number.
        Using logHelper As New ServiceLogHelper(p_ModelState, dtHistory.Rows.Count, True)
            schHistory = New BilledHistory
            For Each drHistory As DataRow In dtHistory.Rows
                logHelper.IncrementRecordNumber(False)
                Dim accountGuid As Guid = DirectCast(drHistory(posAccountGuid), Guid)
                Dim historyGuid As Guid

                If accountType.HasValue Then
                    Dim accountTypeValue As Object = ExecuteScalarByRecord(Schema.BillingAccount.TblName, Schema.BillingAccount.Fields.Account_Type.ToString(), accountGuid, "GUID", False)
                    ' The account's stored byte is compared with the enum's numeric value. A
                    ' mismatch also skips the progress message update below.
                    If Not CByte(accountTypeValue) = CInt(accountType.Value) Then
                        Continue For
                    End If
                End If

                historyGuid = DirectCast(drHistory(posHistoryGuid), Guid)
                Using billMgr As New BillManager(Nothing, m_UserPrivs, Nothing)
                    Dim drLastBill As DataRow = billMgr.GetLastBillRecord(accountGuid)
                    ' Only the bill whose GUID equals the GUID on the account's last bill record
                    ' may be rolled back; any earlier bill for that account is counted as not
                    ' allowed.
                    If DirectCast(drLastBill(schHistory.Fn(BilledHistory.Fields.GUID)), Guid) = historyGuid Then
                        ' Each rollback gets its own empty model state, so keys it writes never
                        ' reach p_ModelState, which receives the totals and message below.
                        Using msRollback As New Utilities.ModelState(String.Empty)
                            Try
                                DoRollbackByHistoryGuid(msRollback, historyGuid)
                                totalSuccess += 1
                            Catch ex As Exception
                                totalFailed += 1
                            End Try
                        End Using
                    Else
                        totalNotAllowed += 1
                    End If
                End Using

                ' The prefix is rebuilt after every row, so the log always shows the running
                ' totals.
                logHelper.MessagePrefix = "Processing: Successful=" & totalSuccess.ToString() & "  Failed=" & totalFailed.ToString() & "  Can't roll back=" & totalNotAllowed.ToString()
                logHelper.UpdateMessage(String.Empty, ServiceManagerLogging.NotificationLevel.Standard)
            Next
        End Using

        message = CStr(totalSuccess) & " bills were rolled back successfully."
        If totalFailed > 0 Then message = message & vbCrLf & CStr(totalFailed) & " bills could not be rolled back because of an error."
        If totalNotAllowed > 0 Then message = message & vbCrLf & CStr(totalNotAllowed) & " bills could not be rolled back because a more recent bill has already been run for the related account."

        p_ModelState.HashTable("RollbackManagement_TotalSuccess") = totalSuccess
        p_ModelState.HashTable("RollbackManagement_TotalFailed") = totalFailed
        p_ModelState.HashTable("Notification_Message") = message

        ' When the field is Guid.Empty, no request row is read or written and only the model state
        ' keys carry the outcome.
        If m_RollbackGUID <> Guid.Empty Then
            Dim schRequest As New BillingRollbackRequest
            Dim srchItem As New Utilities.Search.Item(schRequest.Fn(BillingRollbackRequest.Fields.GUID), "=", m_RollbackGUID, DbType.Guid)
            Dim dtRequest As DataTable = MyBase.DoSelectWithoutDisplay(schRequest.TableName, srchItem, True, Nothing, 0, "*", Nothing, False)
            Dim status As DTO.Table.BillingRollbackRequest.RollbackStatus
            ' A single failed bill marks the whole request Failed; bills counted as not allowed
            ' still leave it Complete.
            If totalFailed > 0 Then
                status = DTO.Table.BillingRollbackRequest.RollbackStatus.Failed
            Else
                status = DTO.Table.BillingRollbackRequest.RollbackStatus.Complete
            End If
            ' Rows(0) requires the request row found by GUID to exist. The summary is stored in
            ' Error_Message even when every bill succeeded.
            dtRequest.Rows(0)(schRequest.Fn(BillingRollbackRequest.Fields.Error_Message)) = message
            dtRequest.Rows(0)(schRequest.Fn(BillingRollbackRequest.Fields.Status)) = status
            MyBase.DoUpdateWithoutDisplay(dtRequest, Nothing)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Order matters here: empty automatic cycles are deleted first, then the settings and starting
    ''' date are read once and shared by both account types. An exception from the official pass
    ''' leaves the Using blocks, so the unofficial pass does not run.
    ''' </summary>
    Friend Sub ExecuteTotalBill(ByVal p_modelState As Utilities.ModelState, ByVal p_userPrivs As Privileges)
        m_UserPrivs = p_userPrivs

        Dim totalDeleted As Integer
        Dim enableOfficial, enableUnofficial As Boolean?
        Dim initialBillDate As Date

        Using deleteCycles As New DeleteAllEmptyAutomaticBillingCycles
            totalDeleted = deleteCycles.DeleteEmptyAutomaticCycleHistory()
        End Using

        ' A Nothing result from TryBoolean counts as disabled through GetValueOrDefault below.
        enableOfficial = Utilities.ConvHelper.TryBoolean(SystemSettings.GetSystemSetting("Enable Automatic Official Billing"))
        enableUnofficial = Utilities.ConvHelper.TryBoolean(SystemSettings.GetSystemSetting("Enable Automatic Unofficial Billing"))
        initialBillDate = ExecuteTotalBill_GetBillStartingPoint()

        Using New ServiceLogHelper(p_modelState, 0, True)
        End Using

        Using progressOfficial As New BillProgressHelper(Schema.BillingAccount.Account_Type.Official, Me)
            DbPause.CheckPauseOrShutdown()
            ' A manual request for the type turns billing on even when the automatic setting is
            ' off or missing.
            If progressOfficial.LoadManualRequest() Then enableOfficial = True
            If enableOfficial.GetValueOrDefault() Then ExecuteTotalBill_ByAccountType(p_modelState, progressOfficial, initialBillDate)
        End Using

        Using progressUnofficial As New BillProgressHelper(Schema.BillingAccount.Account_Type.Unofficial, Me)
            DbPause.CheckPauseOrShutdown()
            If progressUnofficial.LoadManualRequest() Then enableUnofficial = True
            If enableUnofficial.GetValueOrDefault() Then ExecuteTotalBill_ByAccountType(p_modelState, progressUnofficial, initialBillDate)
        End Using
    End Sub

    ''' <summary>
    ''' If any billed history exists, returns today plus two months. Otherwise it returns the
    ''' earliest Billing_Start_Date among assignment accounts, or today plus two months when no date
    ''' comes back. DateAdd by months clamps to the last day of a shorter target month.
    ''' </summary>
    Friend Function ExecuteTotalBill_GetBillStartingPoint() As Date
        Dim schHistory As New BilledHistory
        ' At most one row is fetched; only whether a row exists is used.
        Dim dtHistory As DataTable = DoSelectWithoutDisplay(schHistory.TableName, False, Nothing, 1, "*", Nothing, False)
        Dim currentDate As Date = Now.Date
        Dim defaultStart As Date = DateAdd(DateInterval.Month, 2, currentDate)

        Dim schAssignAccounts As BilledAssignmentAccounts
        Dim fnStartDate As String
        Dim helper As DAOHelper
        Dim cmdBuilder As DAOHelper.DAOCommandBuilder
        Dim cmd As DbCommand
        Dim firstDate As Date?

        If dtHistory.Rows.Count > 0 Then
            Return defaultStart
        Else
            schAssignAccounts = New BilledAssignmentAccounts
            fnStartDate = schAssignAccounts.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date)
            helper = New DAOHelper(Nothing, Nothing, Nothing)
            cmdBuilder = New DAOHelper.DAOCommandBuilder(helper)
            ' Builds SELECT TOP 1 start date FROM table ORDER BY start date, ascending, so the
            ' first row holds the earliest start date.
            cmdBuilder.AddRawSQLText("SELECT TOP 1 ")
            cmdBuilder.AddRawSQLText(fnStartDate)
            cmdBuilder.AddRawSQLText(" FROM ")
            cmdBuilder.AddRawSQLText(schAssignAccounts.TableName)
            cmdBuilder.AddRawSQLText(" ORDER BY ")
            cmdBuilder.AddRawSQLText(fnStartDate)
            cmd = cmdBuilder.BuildDbCommand(True)
            firstDate = Utilities.ConvHelper.TryDate(helper.DB.ExecuteScalar(cmd))
            Return firstDate.GetValueOrDefault(defaultStart)
        End If
    End Function

    ''' <summary>
    ''' Without a defined cycle plan it throws before any progress row is created or any account is
    ''' read.
    ''' </summary>
    Private Sub ExecuteTotalBill_ByAccountType(ByVal p_modelState As Utilities.ModelState, ByVal helper As BillProgressHelper, ByVal initialBillDate As Date)
        Dim cycleHelper As New BillCycleHelper(helper, initialBillDate)
        If Not cycleHelper.HasCyclesDefined Then Throw New Utilities.UniqueException("There is not a billing cycle plan set up for " & helper.AccountType.ToString() & " accounts.  A billing cycle must be set up for running a total bill.")
        ExecuteTotalBill_BillAccountsByType(cycleHelper, p_modelState)
    End Sub

    ''' <summary>
    ''' Failures for a single account are logged and the loop continues. A failure anywhere else,
    ''' such as initialization or the account select, records a failure with an empty GUID and is
    ''' rethrown wrapped. CompleteBilling runs only when the whole Try finishes without an
    ''' exception.
    ''' </summary>
    Private Sub ExecuteTotalBill_BillAccountsByType(ByVal cycleHelper As BillCycleHelper, ByVal p_modelState As Utilities.ModelState)
        Dim schAccount As Schema.BillingAccount
        Dim srchItem As Utilities.Search.Item
        Dim fnGuid, fnAccountNumber As String
        Dim dtAccounts As DataTable
        Dim posGuid, posAccountNumber, totalAccounts, processedCount As Integer

        Try
            DbPause.CheckPauseOrShutdown()
            ' InitializeBilling also rolls back incomplete bills, so it must finish before any new
            ' bill is created for this type.
            cycleHelper.Progress.InitializeBilling()

            schAccount = New Schema.BillingAccount
            srchItem = New Utilities.Search.Item(schAccount.Fn(Schema.BillingAccount.Fields.Account_Type), "=", CByte(cycleHelper.AccountType), DbType.Byte)
            fnGuid = schAccount.Fn(Schema.BillingAccount.Fields.GUID)
            fnAccountNumber = schAccount.Fn(Schema.BillingAccount.Fields.Account_Number)
            ' Accounts are filtered to the helper's type, ordered by GUID, and only the GUID and
            ' account number columns are fetched.
            dtAccounts = MyBase.DoSelectWithoutDisplay(schAccount.TableName, srchItem, False, " ORDER BY " & fnGuid, 0, fnGuid & "," & fnAccountNumber, Nothing, False)
            posGuid = dtAccounts.Columns(fnGuid).Ordinal
            posAccountNumber = dtAccounts.Columns(fnAccountNumber).Ordinal
            totalAccounts = dtAccounts.Rows.Count
            cycleHelper.Progress.SetTotalAccountsCount(totalAccounts)

            Using logHelper As New ServiceLogHelper(p_modelState, totalAccounts, False)
                For Each drAccount As DataRow In dtAccounts.Rows
                    DbPause.CheckPauseOrShutdown()
                    logHelper.IncrementRecordNumber(False)
                    logHelper.MessagePrefix = "Processing account, " & drAccount(posAccountNumber).ToString()
                    logHelper.UpdateMessage(String.Empty, ServiceManagerLogging.NotificationLevel.Standard)
                    ' After the account line is logged, ': ' is appended so that messages from the
                    ' single-account step read as 'Processing account, number: detail'.
                    logHelper.MessagePrefix = logHelper.MessagePrefix & ": "

                    Dim accountGuid As Guid = DirectCast(drAccount(posGuid), Guid)
                    Try
                        ExecuteTotalBill_BillAccountsByType_BillSingleAccountIfNeeded(accountGuid, cycleHelper, logHelper)
                    Catch exBill As Exception
                        ' The single-account step has already called FailedBilling before
                        ' rethrowing, so here the error is only logged and the next account
                        ' proceeds.
                        logHelper.UpdateFailureMessage(exBill, "... BillSingleAccountIfNeeded", "Bill Single Account")
                    End Try

                    cycleHelper.Progress.UpdateProgressStatus(logHelper.CurrentRecord, totalAccounts)
                    ' processedCount counts every account, including failed ones, so the
                    ' partial-completion figure reaches the total row count at the end.
                    processedCount += 1
                    cycleHelper.Progress.Partially_CompleteBilling(processedCount, dtAccounts.Rows.Count)
                Next
            End Using
        Catch ex As Exception
            cycleHelper.Progress.FailedBilling(Guid.Empty, String.Empty, ex.Message, ex.ToString())
            Throw New ApplicationException("The billing process has failed.", ex)
        End Try

        cycleHelper.Progress.CompleteBilling()
    End Sub

    ''' <summary>
    ''' Loads the account's last bill and its applied status changes, and asks the cycle helper for
    ''' the next bill row. When no row comes back, only a detail message is written. Otherwise the
    ''' bill is inserted, added to the cycle and counted as succeeded. On failure the failure is
    ''' recorded on the cycle and an exception naming the account is thrown.
    ''' </summary>
    Private Sub ExecuteTotalBill_BillAccountsByType_BillSingleAccountIfNeeded(ByVal bacGuid As Guid, ByVal cycleHelper As BillCycleHelper, ByVal processManager As ServiceLogHelper)
        Dim schHistory As New BilledHistory
        Dim dtLastBill As DataTable = ExecuteTotalBill_BillAccountsByType__GetLastBill(bacGuid, schHistory)
        Dim schManageAcct As New Schema.AccountStatusManagement
        Dim dtStatusChanges As DataTable = ExecuteTotalBill_BillAccountsByType__GetAccountStatusChanges(bacGuid, schManageAcct)

        ' The process manager may be Nothing; every message is guarded, so logging is optional.
        If processManager IsNot Nothing Then processManager.UpdateMessage("Determining next bill to run.", ServiceManagerLogging.NotificationLevel.Detailed)
        Dim drNextBill As DataRow = cycleHelper.GetNextBillHistoryToRun(bacGuid, schHistory, dtLastBill, schManageAcct, dtStatusChanges)
        ' Both lookup tables are disposed as soon as the next bill row has been chosen; they are
        ' not used after this point.
        dtLastBill.Dispose()
        dtStatusChanges.Dispose()

        If drNextBill Is Nothing Then
            If processManager IsNot Nothing Then processManager.UpdateMessage("There is no bill to run for this account.", ServiceManagerLogging.NotificationLevel.Detailed)
        Else
            Using msInsert As New Utilities.ModelState("BillExecution.INSERT")
                Dim accountNumber As String = GetAccountNUmber(bacGuid)
                If processManager IsNot Nothing Then processManager.UpdateMessage(String.Format("Creating new bill for account {0}.", accountNumber), ServiceManagerLogging.NotificationLevel.Detailed)

                ' The insert work reads the account GUID and the dataset under these keys.
                msInsert.HashTable("GUID") = bacGuid
                Dim dsBill As New DataSet
                ' DataTableCollection.Add throws if the table already belongs to another DataSet,
                ' so the next-bill row must come from a table that has no DataSet.
                dsBill.Tables.Add(drNextBill.Table)
                msInsert.HashTable("DataSet") = dsBill

                Try
                    Dim billHistoryGuid As Guid = DoCreateBillForCycle(msInsert, processManager)
                    cycleHelper.Progress.AddBilledHistoryToCycle(billHistoryGuid)
                Catch ex As Exception
                    cycleHelper.Progress.FailedBilling(bacGuid, accountNumber, ex.Message, ex.ToString())
                    Throw New ApplicationException("Failed to run this bill.  An error occurred while processing account " & accountNumber, ex)
                End Try

                ' Reached only when the insert and AddBilledHistoryToCycle both succeed, because
                ' the Catch always throws.
                cycleHelper.Progress.IncTotalSucceeded()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Used only to label messages. An empty number becomes '(empty)', and any exception during the
    ''' lookup or ToString becomes '(unknown)', so building a label never throws.
    ''' </summary>
    Private Function GetAccountNUmber(ByVal bacGuid As Guid) As String
        Dim accountNumber As String
        Try
            accountNumber = ExecuteScalarByRecord(Schema.BillingAccount.TblName, Schema.BillingAccount.Fields.Account_Number.ToString(), bacGuid, "GUID", False).ToString()
            If accountNumber = String.Empty Then accountNumber = "(empty)"
        Catch ex As Exception
            accountNumber = "(unknown)"
        End Try
        Return accountNumber
    End Function

    ''' <summary>
    ''' The Return inside Using disposes the BillManager after the table is obtained; the returned
    ''' table stays with the caller, who disposes it.
    ''' </summary>
    Private Function ExecuteTotalBill_BillAccountsByType__GetLastBill(ByVal bacGuid As Guid, ByVal schHistory As BilledHistory) As DataTable
        Using billMgr As New BillManager(Nothing, Nothing, Nothing)
            Return billMgr.GetLastBillTable(bacGuid, schHistory)
        End Using
    End Function

    ''' <summary>
    ''' Only status changes that have a Date_Applied are returned, oldest first, for the cycle
    ''' helper to walk in order.
    ''' </summary>
    Private Function ExecuteTotalBill_BillAccountsByType__GetAccountStatusChanges(ByVal bacGuid As Guid, ByVal schManageAcct As Schema.AccountStatusManagement) As DataTable
        Dim fnAccountGuid As String = schManageAcct.Fn(Schema.AccountStatusManagement.Fields.BillingAccountGUID)
        Dim srch As New Utilities.Search.Group
        srch.AddItemToSearch(New Utilities.Search.Item(fnAccountGuid, "=", bacGuid, DbType.Guid))
        srch.AddItemToSearch(New Utilities.Search.Item(schManageAcct.Fn(Schema.AccountStatusManagement.Fields.Date_Applied), " IS NOT ", DBNull.Value, DbType.Date))
        Return DoSelectWithoutDisplay(schManageAcct.TableName, srch, False, " ORDER BY " & schManageAcct.Fn(Schema.AccountStatusManagement.Fields.Date_Applied), 0, "*", Nothing, False, False)
    End Function

    ''' <summary>
    ''' DoInsert_DoWork reads the GUID and DataSet keys from the model state; only the new bill
    ''' history record's Guid is returned.
    ''' </summary>
    Private Function DoCreateBillForCycle(ByVal p_modelState As Utilities.ModelState, ByVal processManager As ServiceLogHelper) As Guid
        Dim billRecord As BillHistoryRecord = DoInsert_DoWork(p_modelState, processManager)
        Return billRecord.Guid
    End Function

    Private Partial Class BillProgressHelper
        Implements IDisposable

        ''' <summary>
        ''' Tracks one BillingCycleHistory row for one account type through a run. LoadManualRequest
        ''' must be called before InitializeBilling, which needs the loaded table to reuse or
        ''' extend. Every counter change is saved at once, so progress stays visible while the run
        ''' is under way.
        ''' </summary>
        Private m_schHistory As New Schema.BillingCycleHistory
        Private m_schDetail As New BillingCycleHistoryDetail

        Public AccountType As Schema.BillingAccount.Account_Type
        Public myDAO As DAOBase

        ''' <summary>
        ''' Set only by InitializeBilling. The counter and progress methods write to this row, so
        ''' they depend on InitializeBilling having run.
        ''' </summary>
        Private m_drCycleHistory As DataRow
        Private m_dtCycleHistory As DataTable
        Private m_posPercentComplete As Integer
        Private m_lastPercent As Single
        Private m_logAllAccounts As Boolean?

        Private disposedValue As Boolean = False

        Public Sub New(ByVal p_accountType As Schema.BillingAccount.Account_Type, ByVal p_myDAO As DAOBase)
            AccountType = p_accountType
            myDAO = p_myDAO
        End Sub

        ''' <summary>
        ''' Get entry from CycleHistory table
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>Returns False if no manual request found.</remarks>
        Public Function LoadManualRequest() As Boolean
            ' Finds the earliest cycle-history row of this type with Status 0 whose requested
            ' start time has already passed; at most one row is fetched.
            Dim srch As New Utilities.Search.Group
            srch.AddItemToSearch(New Utilities.Search.Item(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Account_Type), "=", CByte(AccountType), DbType.Byte))
            srch.AddItemToSearch(New Utilities.Search.Item(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Status), "=", CByte(0), DbType.Byte))
            srch.AddItemToSearch(New Utilities.Search.Item(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Requested_Start_Time), "<=", Now, DbType.Date))
            ' The table is kept even when empty, so InitializeBilling can add a new row with the
            ' same columns.
            m_dtCycleHistory = myDAO.DoSelectWithoutDisplay(m_schHistory.TableName, srch, True, " ORDER BY " & m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Requested_Start_Time), 1, "*", Nothing, False, False)
            ' The ordinal lookup needs the column to be present even when no row matched.
            m_posPercentComplete = m_dtCycleHistory.Columns(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Percentage_Completed)).Ordinal

            Return ADOMod.IsDataTableWithRows(m_dtCycleHistory)
        End Function

        ''' <summary>
        ''' Reuses the manual request row, or builds a new one with a fresh GUID, this account type,
        ''' the current time and AccountGroups set to 1. Status then moves from 0, the value
        ''' LoadManualRequest searches for, to 1, so the same request is not claimed again.
        ''' </summary>
        Public Sub InitializeBilling()
            If ADOMod.IsDataTableWithRows(m_dtCycleHistory) Then
                m_drCycleHistory = m_dtCycleHistory.Rows(0)
            Else
                m_drCycleHistory = m_dtCycleHistory.NewRow
                m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.GUID)) = Guid.NewGuid
                m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Account_Type)) = AccountType
                m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Requested_Start_Time)) = Now
                m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.AccountGroups)) = CByte(1)
            End If

            m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Status)) = CByte(1)
            m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.LastUpdated)) = Now

            ' Only a newly built row is detached; the row loaded from the table is already
            ' attached and must not be added twice.
            If m_drCycleHistory.RowState = DataRowState.Detached Then
                m_dtCycleHistory.Rows.Add(m_drCycleHistory)
            End If

            ' Saving before the rollback step records the status change first, even if the
            ' rollback later throws.
            SaveChanges()

            'If there are preexisting incomplete bills, try to roll them back now
            Dim rollbackSuccessCount As Integer = RollbackIncompleteBills()
            If rollbackSuccessCount > 0 Then
                ' The rolled-back total is written only when at least one bill was rolled back;
                ' with zero, the column is left as it was.
                m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Incomplete_Bills_Rolled_Back)) = rollbackSuccessCount
                SaveChanges()
            End If
        End Sub

        ''' <summary>
        ''' Runs DoRollbackBySearch on a separate BillExecution with no account type key, so
        ''' not-rolled-back bills of every type are considered, each still subject to the last-bill
        ''' check. Returns the success count, or 0 when the key is missing or not an integer.
        ''' </summary>
        Private Function RollbackIncompleteBills() As Integer
            Dim billExec As New BillExecution
            Dim schHist As New BilledHistory

            Dim srch As New Utilities.Search.Group
            ' The match is IsRolledBack IS NULL; the DbType given for the null value is Date.
            srch.AddItemToSearch(New Utilities.Search.Item(schHist.Fn(BilledHistory.Fields.IsRolledBack), " IS ", DBNull.Value, DbType.Date))

            Dim ms As New Utilities.ModelState(String.Empty)
            ms.HashTable("SearchController_SearchGroup") = srch
            billExec.DoRollbackBySearch(ms)

            Return Utilities.ConvHelper.TryInteger(ms.HashTable("RollbackManagement_TotalSuccess"), 0)
        End Function

        ''' <summary>
        ''' Each counter method below adds one to a single total column through IncAnyTotalField.
        ''' </summary>
        Public Sub IncTotalClosedOrSuspended()
            IncAnyTotalField(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Closed_Or_Suspended_Accounts_Not_Billed))
        End Sub

        Public Sub IncTotalUnassignedAccounts()
            IncAnyTotalField(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Unassigned_Accounts))
        End Sub

        Public Sub IncTotalUpToDate()
            IncAnyTotalField(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Accounts_Already_Current))
        End Sub

        Public Sub IncTotalFailed()
            IncAnyTotalField(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Bills_Failed))
        End Sub

        Public Sub IncTotalSucceeded()
            IncAnyTotalField(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Bills_Succeeded))
        End Sub

        ''' <summary>
        ''' A DBNull or unreadable value counts as 0, so a total that was never set goes to 1 and a
        ''' total of 4 goes to 5. Every increment is saved at once, which means one save per counted
        ''' event.
        ''' </summary>
        Private Sub IncAnyTotalField(ByVal fnTotal As String)
            Dim curTotal As Integer = Utilities.ConvHelper.TryInteger(m_drCycleHistory(fnTotal), 0)
            m_drCycleHistory(fnTotal) = curTotal + 1
            SaveChanges()
        End Sub

    End Class

End Class
