Imports Unique.Utilities
Imports Unique.UtilityBase
Imports Unique.CoreBase
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Core.Business
Imports Unique.CUtil
Imports Unique.Framework
Imports Ionic.Zip
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Remedy
Imports Newtonsoft.Json
Imports Unique.CAIRS.Common.Helpers
Imports Unique.DTO.Table

Partial Friend Class BillExecution
    Inherits DAOBase

#Region "BillProgressHelper"

    Partial Private Class BillProgressHelper
        Implements IDisposable

        'Represents the historical billing information being updated.

        'Position of the percent complete column in the history table.

        'Local value for the last % of bill execution completed.

        'Determines whether non-billed accounts should be logged during the bill cycle execution.

        ''' <summary>
        '''     Set how many accounts will be billed in the given billing cycle.
        ''' </summary>
        ''' <param name="totalAccounts">The total accounts.</param>
        Public Sub SetTotalAccountsCount(ByVal totalAccounts As Integer)
            m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Accounts_In_Cycle, False)) = totalAccounts
            Me.SaveChanges()
        End Sub

        Public Sub UpdateProgressStatus(ByVal currentRecordPosition As Integer, ByVal totalRecords As Integer)
            'Calculate the current percent complete.
            Dim percentComplete As Single
            ' The division is done in floating point, so totalRecords must be above zero. With
            ' zero it gives Infinity, or NaN when the position is also zero, and NaN never
            ' passes the test below.
            percentComplete = CSng(currentRecordPosition / totalRecords * 100.0)

            ' Saves only when progress grows by more than half a percent, so the row is not
            ' written once per account. For example, with 1000 records and a last save at
            ' 10.0, record 105 (10.5) is skipped and record 106 (10.6) is saved. m_lastPercent
            ' starts at 0, so the first save comes past 0.5%.
            If percentComplete > (m_lastPercent + 0.5) Then
                m_lastPercent = percentComplete
                Me.UpdateProgressStatus(percentComplete, currentRecordPosition)
            End If
        End Sub

        Private Sub UpdateProgressStatus(ByVal percentComplete As Single, ByVal billsCreated As Integer)
            'Bound to the bill cycle execution progress indicator.
            m_drCycleHistory(m_posPercentComplete) = percentComplete
            m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Bills_Succeeded, False)) = billsCreated
            SaveChanges()

        End Sub

        Public Sub CompleteBilling()
            'Bound to the bill cycle execution progress indicator.
            m_drCycleHistory(m_posPercentComplete) = 100
            m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Status, False)) = CByte(Schema.BillingCycleHistory.Status.Completed)
            ' On completion the created count is forced to the total account count, whatever
            ' the last progress update recorded.
            m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Bills_Succeeded, False)) = m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Accounts_In_Cycle, False))
            Me.SaveChanges()

            'Verify there are no incomplete bills for this cycle.
            'Update the total number of failed accounts, because the total failed field is occasionally
            '   not equal to the total number of failed accounts
            '   recorded in the BilledAccounts table.
            Dim badBillCount As Integer = Me.RollbackIncompleteBills()
            ' The rolled-back count is added on top of the failures already recorded. An empty
            ' total reads as 0 through TryInteger.
            If badBillCount > 0 Then
                Dim total_failed_accounts_fn As String = m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Bills_Failed, False)
                Dim val_total_failed_accounts As Integer = ConvHelper.TryInteger(m_drCycleHistory(total_failed_accounts_fn), 0)
                m_drCycleHistory(total_failed_accounts_fn) = badBillCount + val_total_failed_accounts
                Me.SaveChanges()
            End If


        End Sub

        Public Sub Partially_CompleteBilling(ByVal currentNum As Integer, ByVal totalNum As Integer)
            Dim StatusNum As Schema.BillingCycleHistory.Status = Schema.BillingCycleHistory.Status.Partially_Complete
            m_drCycleHistory(m_posPercentComplete) = CSng(currentNum / totalNum * 100.0)

            'Update the status by setting partially complete '
            m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Status, False)) = CByte(StatusNum)

            m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Total_Bills_Succeeded, False)) = currentNum
            Me.SaveChanges()
        End Sub

        Public Sub FailedBilling(ByVal bacGuid As Guid, ByVal failedOnAccountNumber As String, ByVal errorMessage As String, ByVal technicalDetails As String)
            'Set the status to failed.
            m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Status, False)) = CByte(Schema.BillingCycleHistory.Status.Failed)
            ' The Failed status is saved on its own before the account details, so it is
            ' stored even if the later save or the log entry fails.
            Me.SaveChanges()

            'Set the failed account information.

            Dim failed_acct_num_fn As String = m_schHistory.Fn(Schema.BillingCycleHistory.Fields.Failed_On_Account, False)
            ' In VB a Nothing string compares equal to String.Empty. When no account number is
            ' given, an existing value is kept, and "(unknown)" is written only if the column
            ' is still empty.
            If failedOnAccountNumber <> String.Empty Then
                m_drCycleHistory(failed_acct_num_fn) = failedOnAccountNumber

            Else
                If StringManip.ObjectToString(m_drCycleHistory(failed_acct_num_fn)) = String.Empty Then
                    m_drCycleHistory(failed_acct_num_fn) = "(unknown)"
                End If
            End If

            Me.IncTotalFailed()
            Me.SaveChanges()

            ' Passing failed as True makes the entry bypass the "log all unbilled accounts"
            ' setting. An empty bacGuid still writes nothing.
            Me.LogAccountForBillCycle(bacGuid, "Failed", errorMessage, technicalDetails, True)

        End Sub

        ''' <summary>
        '''     Call this to record an account (Failed or  Unbilled)
        '''     for the bill cycle we're running.
        ''' </summary>
        ''' <param name="bacGuid">The BAC guid or guid.empty if we do not know it.</param>
        ''' <param name="status">The type of status to log.</param>
        ''' <param name="errorMessage">Error message to log.</param>
        ''' <param name="technicalDetails">Technicial details to log.</param>
        ''' <param name="failed">Pass true if the account failed; other accounts are only recorded when the setting asks for it.</param>
        ''' <remarks>We can detect if e should record bills normally based on the setting
        ''' call 'Log All Unbilled Accounts In Billing Cycle' - false for normal as configured
        ''' (real logging of all records will cause log bloat).
        ''' </remarks>
        Public Sub LogAccountForBillCycle(ByVal bacGuid As Guid, ByVal status As String, ByVal errorMessage As String, ByVal technicalDetails As String, Optional ByVal failed As Boolean = False)
            'if  our cycle history is not setup or we do not have an account guid
            If bacGuid = Guid.Empty Then Return

            'our history guid
            Dim historyGuid = GuidHelper.ObjectToGuid(m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.GUID, False)))
            ' Without a saved cycle history row there is nothing to link the entry to, so
            ' nothing is logged.
            If historyGuid = Guid.Empty Then Return

            'only log unbilled accounts when asked, i.e. when we have a setting
            If Not failed Then
                ' The setting is read once per helper and cached in the nullable field. Later
                ' calls reuse the value.
                If Not m_logAllAccounts.HasValue Then
                    Using loadValue As New Helpers.DAOCore.Setting.System.LoadValueByName()
                        m_logAllAccounts = loadValue.GetValueAsBoolean("Log All Unbilled Accounts In Billing Cycle", False)
                    End Using
                End If
                If Not m_logAllAccounts.GetValueOrDefault(False) Then Return
            End If

            'creat a new filed account for billing cycle.
            Dim schAccount As New BillingCycleHistoryFailedAccount()
            Dim dtAccount As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(schAccount, False, False)
            Dim drNewRow = dtAccount.NewRow()
            drNewRow(schAccount.Fn(BillingCycleHistoryFailedAccount.Fields.BillingCycleHistoryGUID, False)) = historyGuid
            drNewRow(schAccount.Fn(BillingCycleHistoryFailedAccount.Fields.BillingAccountGUID, False)) = bacGuid
            drNewRow(schAccount.Fn(BillingCycleHistoryFailedAccount.Fields.STATUS, False)) = status
            'only log error and logs if we have them
            If errorMessage <> String.Empty Then _
                drNewRow(schAccount.Fn(BillingCycleHistoryFailedAccount.Fields.ERROR_MESSAGE, False)) = errorMessage
            ' As with the error message, Nothing counts as empty, so the column keeps its
            ' default instead of getting an empty string.
            If technicalDetails <> String.Empty Then
                drNewRow(schAccount.Fn(BillingCycleHistoryFailedAccount.Fields.TECHNICAL_DETAILS, False)) = technicalDetails
            End If

            'save this in the database
            dtAccount.Rows.Add(drNewRow)
            ' Each call inserts one row at once. It is not batched with the cycle history row.
            myDAO.DoUpdateWithoutDisplay(dtAccount, Nothing)
        End Sub


        Private Sub SaveChanges()
            myDAO.DoUpdateWithoutDisplay(m_dtCycleHistory, Nothing)
            ' Marks the row Unchanged after the write, so each save only carries the edits
            ' made since the previous one.
            m_dtCycleHistory.AcceptChanges()
        End Sub

        ''' <summary>
        ''' Inserts a detail row straight away linking one created bill to this cycle. Calling
        ''' it twice for the same bill inserts two rows.
        ''' </summary>
        Public Sub AddBilledHistoryToCycle(ByVal billedHistoryGuid As Guid)
            Dim dtHistory As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(m_schDetail, False, False)
            Dim drRowForHistory As DataRow = dtHistory.NewRow()
            drRowForHistory(m_schDetail.Fn(BillingCycleHistoryDetail.Fields.BilledHistoryGUID, False)) = billedHistoryGuid
            drRowForHistory(m_schDetail.Fn(BillingCycleHistoryDetail.Fields.BillingCycleHistoryGUID, False)) = Me.BillingCycleHistoryGuid
            dtHistory.Rows.Add(drRowForHistory)
            Me.myDAO.DoUpdateWithoutDisplay(dtHistory, Nothing)
        End Sub

        Public ReadOnly Property BillingCycleHistoryGuid() As Guid
            Get
                ' DirectCast throws if the GUID column is still DBNull.
                Return DirectCast(m_drCycleHistory(m_schHistory.Fn(Schema.BillingCycleHistory.Fields.GUID, False)), Guid)
            End Get
        End Property

#Region "IDisposable Support"

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    If m_dtCycleHistory IsNot Nothing Then
                        m_dtCycleHistory.Dispose()
                        m_dtCycleHistory = Nothing
                    End If
                    m_schHistory = Nothing
                    myDAO = Nothing
                End If
            End If
            ' Set outside the disposing branch, so a second Dispose call does nothing.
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

#End Region

#Region "    BillManager    "
    Partial Private Class BillManager
        Inherits DAOBase
        Implements IDisposable

        Private m_daoHelper As DAOHelper
        Private m_modelState As ModelState
        Private m_processManager As Helpers.DAOCore.Log.ServiceLogHelper
        Private m_executionCommands As Helpers.DAOCore.Billing.BillExecutionCommandManager

        Private m_forBalanceOnly As Boolean

        Private disposedValue As Boolean ' To detect redundant calls

        Public Sub New(ByVal p_modelState As ModelState,
                       ByVal p_userPrivs As Privileges,
                       Optional p_processManager As Helpers.DAOCore.Log.ServiceLogHelper = Nothing)
            MyBase.New(Nothing)
            Me.m_modelState = p_modelState
            Me.m_daoHelper = New DAOHelper
            Me.m_UserPrivs = p_userPrivs
            Me.m_processManager = p_processManager
            Me.m_executionCommands = New Helpers.DAOCore.Billing.BillExecutionCommandManager
        End Sub

        ''' <summary>
        '''     Gets the complete email address string for account and sets retunAccountNumber
        '''     with Account Number of first account returned by guid.
        ''' </summary>
        ''' <param name="accountGuid"></param>
        ''' <param name="returnAccountNumber">The account number returned with teh emails address.</param>
        ''' <returns></returns>
        Public Function GetEmailListForAccount(accountGuid As Guid, Optional ByRef returnAccountNumber As String = Nothing) As String
            Dim schBilledHistory As New BilledHistory()
            Dim schView As New AccountTCOResolved
            Dim myAccountDAO As New DAOHelper()
            Dim cmd As New DAOHelper.DAOCommandBuilder(myAccountDAO)
            cmd.AddRawSQLText("SELECT * FROM ")
            cmd.AddRawSQLText(schView.ViewName)
            cmd.AddRawSQLText(" WHERE ")
            cmd.AddSQLExpression(schView.Fn(AccountTCOResolved.Fields.GUID, False), "=", accountGuid, DbType.Guid)
            Dim dtAccounts As DataTable = myAccountDAO.FillDataTable(cmd.BuildDbCommand(True), schView.ViewName, False, False)
            If dtAccounts Is Nothing OrElse dtAccounts.Rows.Count = 0 Then Return String.Empty


            Dim accountGuidFinal As Guid
            Dim tcoGuidFinal As Guid

            Dim lstCollectedEmails As New List(Of String)
            returnAccountNumber = String.Empty

            'itterate through each account child row
            For Each acctRow As DataRow In dtAccounts.Rows

                'set account number.
                'if we have account use that guid for it too
                returnAccountNumber = CStr(acctRow(schView.Fn(AccountTCOResolved.Fields.ACCOUNT_NUMBER, False)))
                ' An empty guid here, or a DBNull value if ObjectToGuid maps it to empty,
                ' skips the subscriber lookup for this row.
                accountGuidFinal = GuidHelper.ObjectToGuid(acctRow(schView.Fn(AccountTCOResolved.Fields.GUID, False)))
                tcoGuidFinal = GuidHelper.ObjectToGuid(acctRow(schView.Fn(AccountTCOResolved.Fields.TCOGuid, False)))

                'if we have someone
                If accountGuidFinal <> Guid.Empty Then

                    'fetch the account by 'subscriber' guid. As subscriber contains
                    'email address for the billing account
                    Dim acctModelState As New ModelState("Subscribers.SELECT")
                    acctModelState.HashTable.Item("GUID") = accountGuidFinal
                    ' The lookup is only read, so the request asks not to lock the subscriber
                    ' record.
                    acctModelState.HashTable.Item("RecordLocking_DontLockRecord") = True
                    Dim acctAccessor As New Subscribers()
                    acctAccessor.ProcessRequest(acctModelState, Me.m_UserPrivs)
                    Dim acctSchema As New SubscriberBillingAccountView
                    Dim acctOutDs As DataSet = DirectCast(acctModelState.HashTable("DataSet"), DataSet)
                    'itterate through our result, collecting all valid emails
                    If acctOutDs IsNot Nothing AndAlso acctOutDs.Tables.Count > 0 Then
                        Dim acctDt As DataTable = acctOutDs.Tables(0)
                        For Each subscriberRow As DataRow In acctDt.Rows
                            Dim subscriberEmailAddress As String = subscriberRow(acctSchema.Fn(SubscriberBillingAccountView.Fields.EMAIL_ADDRESS, False)).ToString()
                            ' Only addresses that pass validation are kept. Contains uses
                            ' case-sensitive string equality, so the same address in different
                            ' case is collected twice.
                            If StringManip.ValidateEmailAddress(subscriberEmailAddress) AndAlso Not lstCollectedEmails.Contains(subscriberEmailAddress) Then lstCollectedEmails.Add(subscriberEmailAddress)
                        Next
                    End If
                End If

                'if have tco
                If tcoGuidFinal <> Guid.Empty Then

                    Dim tcoModelState As New ModelState("TCOMain.LIST")

                    Dim searchItems As New Search.Group(Search.SearchOperator.[AND])
                    searchItems.AddItemToSearch(New Search.Item(TCOSubMain.Fields.GUID.ToString, "=", tcoGuidFinal, DbType.Guid, "", Search.SimpleSqlFunctionType.None))

                    tcoModelState.HashTable.Add("SearchController_SearchGroup", searchItems)


                    Dim tcoAccessor As New TCOMain()
                    tcoAccessor.ProcessRequest(tcoModelState, Me.m_UserPrivs)
                    Dim tcoSchema As New TCOSubMain

                    Dim tcoOutDs As DataSet = DirectCast(tcoModelState.HashTable("DataSet"), DataSet)
                    'itterate through our result, collecting all valid emails
                    If tcoOutDs IsNot Nothing AndAlso tcoOutDs.Tables.Count > 0 Then
                        Dim tcoDt As DataTable = tcoOutDs.Tables(0)
                        For Each tcoRow As DataRow In tcoDt.Rows
                            Dim tcoEmailAddress As String = tcoRow(tcoSchema.Fn(TCOSubMain.Fields.EMAIL_ADDRESS, False)).ToString()
                            ' Uses the same rules as the subscriber addresses, and addresses
                            ' already collected from the subscriber are not repeated.
                            If StringManip.ValidateEmailAddress(tcoEmailAddress) AndAlso Not lstCollectedEmails.Contains(tcoEmailAddress) Then lstCollectedEmails.Add(tcoEmailAddress)

                        Next

                    End If

                End If

            Next

            'return no result
            If lstCollectedEmails.Count = 0 Then Return String.Empty

            Dim arCollectedEmails() As String = lstCollectedEmails.ToArray()
            Return Join(arCollectedEmails, ";")

        End Function
        ''' <summary>
        '''     Iterate over all email addresses assigned to this account and send a notice to them each that there
        '''     is a bill available for the account on the SP site.
        ''' </summary>
        ''' <param name="accountGuid">The account GUID.</param>
        ''' <returns></returns>
        Public Function EmailAccountOwners(accountGuid As Guid) As Boolean
            'if the email server is disabled dont even try (for our testing
            'purposes).
            Dim mailer As New EmailSend()
            ' With mail disabled this counts as success, so callers do not treat it as a
            ' failed notice.
            If Not mailer.IsEmailEnabled Then Return True

            'check if we want to send bills or not as configured in settings
            Dim sendBills As Boolean? = ConvHelper.TryBoolean(SystemSettings.GetSystemSetting("Distribute Bills To Email"))
            ' The flag is inverted so that a setting of False returns True here without
            ' sending anything, and a setting of True goes on to send.
            sendBills = Not sendBills
            If sendBills Then Return True

            Dim accountNumber = String.Empty
            Dim emailsString As String = GetEmailListForAccount(accountGuid, accountNumber)


            ' Returns False only when the account has no valid address. A True result does not
            ' mean a message was sent.
            If emailsString = String.Empty Then Return False 'no emails to send

            'do the formatting and sending
            mailer.TO_ADDRESS_STRING = emailsString

            mailer.EMAIL_SUBJECT = "New bill for account " & accountNumber
            Dim emailBody As String


            emailBody = "There is a new bill available for account, " & accountNumber & " on the Subscriber Portal web site."


            ' CStr(Nothing) gives Nothing, which compares equal to String.Empty, so a missing
            ' setting leaves the link out of the body.
            Dim spAddress As String = CStr(SystemSettings.GetSystemSetting("SP_Web_Site_URL"))
            If spAddress <> String.Empty Then
                emailBody &= "The subscriber portal is located at the following address:  "
                emailBody &= spAddress
            End If

            mailer.EMAIL_BODY = emailBody
            Return mailer.SendEmail()

        End Function

#Region "Code that has been partially refactored into CAIRSCore bill execution classes."

        ''' <summary>
        '''     Writes diagnostic messages for the "Debugging Logging" notification level.
        ''' </summary>
        ''' <param name="message">Message header, unique to calling method.</param>
        ''' <param name="methodName">Calling method.</param>
        ''' <param name="additionalInfo">Misc String containing additional information.</param>
        ''' <remarks>
        '''     Note that most of the parameters are currently unused, and were added mainly to serve as
        '''     a reminder to the developers that they can write additional information to the Debug Logging
        '''     notificaton level.
        ''' </remarks>
        Private Sub WriteDetailLogMessage(ByVal message As String, ByVal methodName As String, ByVal additionalInfo As String)
            ' Writes only at Debug_Level_3, as "header,method,info". With the empty arguments
            ' used below this becomes, for example, "ExecuteBill_Payments,,".
            If Not Me.m_processManager Is Nothing Then
                If Me.m_processManager.NotificationLevel = ServiceManagerLogging.NotificationLevel.Diagnostic Then
                    ' message format: MyMessageHeader,MehodName,InfoNeeded
                    Me.m_processManager.UpdateMessage(message & "," & methodName & "," & additionalInfo, ServiceManagerLogging.NotificationLevel.Diagnostic)
                End If
            End If
        End Sub

        Public Sub ExecuteBill(ByVal newBillRecord As BillExecution.BillHistoryRecord)
            ' Sets the account type on the command manager before any charge step runs.
            Me.m_executionCommands.SetAccountType(newBillRecord.AccountType)

            ' Equipment, service and call charges are built only for Active accounts.
            ' Adjustments and payments below are applied whatever the status.
            If newBillRecord.AccountStatus = Schema.BillingAccount.Status.Active Then
                WriteDetailLogMessage("ExecuteBill_EquipmentAndServices", "", "")
                Me.ExecuteBill_EquipmentAndServices(newBillRecord)
                WriteDetailLogMessage("ExecuteBill_CallRecords", "", "")
                Me.ExecuteBill_CallRecords(newBillRecord)
            End If

            WriteDetailLogMessage("ExecuteBill_Adjustments", "", "")
            Me.ExecuteBill_Adjustments(newBillRecord)
            WriteDetailLogMessage("ExecuteBill_Payments", "", "")
            Me.ExecuteBill_Payments(newBillRecord)
        End Sub

        Private Sub ExecuteBill_Adjustments(ByVal newBillRecord As BillExecution.BillHistoryRecord)
            Me.ExecuteBill_Adjustments_Standard(newBillRecord)
        End Sub

        ''' <summary>
        '''     Fetches the default account from the DefaultDiscrepanciesAccount GUID setting saved in the account settings table.
        ''' </summary>
        ''' <returns>Default Discrepancies account as a Guid() object</returns>
        Private Function LoadDefaultAccount() As Guid
            ' A missing setting gives Guid.Empty through GetValueOrDefault.
            Return GUIDSetting.Data.StandardActions.LoadSettingValue("DefaultDiscrepanciesAccount").GetValueOrDefault()
        End Function

        Private Sub ExecuteBill_Adjustments_Standard(ByVal newBillRecord As BillExecution.BillHistoryRecord)
            If Me.m_processManager IsNot Nothing Then Me.m_processManager.UpdateMessage("Looking for and applying adjustments.", ServiceManagerLogging.NotificationLevel.Detailed)
            Dim billingAccountGuid As Guid = newBillRecord.BillingAccountGUID

            'WARNING: WE SHOULD NOT BE USING LOW-LEVEL METHODS LIKE THESE IN UPPER LEVEL DAO OPERATIONS.
            '     Among other reasons: this data must be filtered by country filters, vendor filters, security filters etc.
            'Fetch all the stand-alone adjustment records associated with this account.
            Dim schAdjust As New Schema.BillingAccountAdjustment
            Dim cmdFindRecords As New DAOHelper.DAOCommandBuilder(Me.m_daoHelper)
            cmdFindRecords.AddRawSQLText("SELECT * FROM ")
            cmdFindRecords.AddRawSQLText(schAdjust.TableName)
            cmdFindRecords.AddRawSQLText(" WHERE ")
            cmdFindRecords.AddSQLExpression(schAdjust.Fn(Schema.BillingAccountAdjustment.Fields.BillingAccountGUID, False), "=", billingAccountGuid, DbType.Guid)
            cmdFindRecords.AddRawSQLText(" AND ")
            cmdFindRecords.AddSQLExpression(schAdjust.Fn(Schema.BillingAccountAdjustment.Fields.BilledHistoryGUID, False), " IS ", DBNull.Value, DbType.Guid)
            cmdFindRecords.AddRawSQLText(" AND ")
            ' Only adjustments not yet posted to a bill and dated on or before the end of the
            ' bill-to day are selected.
            cmdFindRecords.AddSQLExpression(schAdjust.Fn(Schema.BillingAccountAdjustment.Fields.ADJUSTMENT_DATE, False), "<=", newBillRecord.EndOfDayBillToDate, DbType.Date)

            'Ensure the adjustments table is only returning records for the correct billing account identifier.
            Dim cmdGetAdjustments As DbCommand = cmdFindRecords.BuildDbCommand(True)

            'Apply all adjustments to this bill execution.
            Dim dtAdjusts As DataTable = Me.m_daoHelper.FillDataTable(cmdGetAdjustments, schAdjust.TableName, True, False)
            ' With no rows there is nothing to stamp or update.
            If dtAdjusts.Rows.Count = 0 Then Return

            Dim colPostedTo As Integer = dtAdjusts.Columns(schAdjust.Fn(Schema.BillingAccountAdjustment.Fields.BilledHistoryGUID, False)).Ordinal
            Dim colAdjustmentAmount As Integer = dtAdjusts.Columns(schAdjust.Fn(Schema.BillingAccountAdjustment.Fields.ADJUSTMENT_AMOUNT, False)).Ordinal
            For Each drAdjust As DataRow In dtAdjusts.Rows
                'Record identifier for future processing.
                drAdjust(colPostedTo) = newBillRecord.Guid
                'Apply this adjustment amount to the current bill record.
                newBillRecord.AddAdjustmentCharge(CDec(drAdjust(colAdjustmentAmount)))
            Next

            'Verify whether or not we should be marking the adjustments as being applied during a pre-validation step.
            If Me.ForBalanceOnly Then Return

            'Update the database.
            Me.m_daoHelper.UpdateDataTable(dtAdjusts, cmdGetAdjustments)

        End Sub

        Private Sub ExecuteBill_Payments(ByVal newBillRecord As BillExecution.BillHistoryRecord)
            If Me.m_processManager IsNot Nothing Then Me.m_processManager.UpdateMessage("Looking for and applying payments.", ServiceManagerLogging.NotificationLevel.Detailed)
            Dim billingAccountGuid As Guid = newBillRecord.BillingAccountGUID

            'WARNING: WE SHOULD NOT BE USING LOW-LEVEL METHODS LIKE THESE IN UPPER LEVEL DAO OPERATIONS.
            '     Among other reasons: this data must be filtered by country filters, vendor filters, security filters etc.
            'Fetch all the stand-alone payment records associated with this account.
            Dim schFunding As New Schema.BillingAccountFunding
            Dim cmdFindRecords As New DAOHelper.DAOCommandBuilder(Me.m_daoHelper)
            cmdFindRecords.AddRawSQLText("SELECT * FROM ")
            cmdFindRecords.AddRawSQLText(schFunding.TableName)
            cmdFindRecords.AddRawSQLText(" WHERE ")
            cmdFindRecords.AddSQLExpression(schFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, False), "=", billingAccountGuid, DbType.Guid)
            cmdFindRecords.AddRawSQLText(" AND ")
            ' Only payments not yet posted to a bill are selected.
            cmdFindRecords.AddSQLExpression(schFunding.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID, False), " IS ", DBNull.Value, DbType.Guid)

            cmdFindRecords.AddRawSQLText(" AND ")

            ' One day is added and one second taken off, so payments received at any time on
            ' the bill-to day are included. A BillToDate at midnight becomes 23:59:59 of that
            ' same day.
            Dim endOfDayBillTo As Date = DateAdd(DateInterval.Second, -1, DateAdd(DateInterval.Day, 1, newBillRecord.BillToDate))
            cmdFindRecords.AddSQLExpression(schFunding.Fn(Schema.BillingAccountFunding.Fields.Received_Date, False), "<=", endOfDayBillTo, DbType.Date)

            'Ensure the payments table is only returning records for the correct billing account identifier.
            Dim cmdGetPayments As DbCommand = cmdFindRecords.BuildDbCommand(True)

            'Apply all payments to this bill execution.
            Dim dtPayments As DataTable = Me.m_daoHelper.FillDataTable(cmdGetPayments, schFunding.TableName, True, False)
            If dtPayments.Rows.Count = 0 Then Return

            Dim columnPosPostedTo As Integer = dtPayments.Columns(schFunding.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID, False)).Ordinal
            Dim columnPosPaymentAmount As Integer = dtPayments.Columns(schFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment, False)).Ordinal
            For Each drPayment As DataRow In dtPayments.Rows
                'Record identifier for future processing.
                drPayment(columnPosPostedTo) = newBillRecord.Guid
                'Apply this payment amount to the current bill record.
                newBillRecord.AddPayment(CDec(drPayment(columnPosPaymentAmount)))
            Next

            'Verify whether or not we should be marking the payments as being applied during a pre-validation step.
            If Me.ForBalanceOnly Then Return

            'Update the database.
            Me.m_daoHelper.UpdateDataTable(dtPayments, cmdGetPayments)
        End Sub

        Public Function GetLastBillRecord(ByVal accountGuid As Guid) As DataRow
            Dim dt As DataTable = Me.GetLastBillTable(accountGuid)
            ' Returns Nothing when the account has no bills.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return Nothing Else Return dt.Rows(0)
        End Function

        Public Function GetLastBillRecord() As DataRow
            ' A missing "GUID" key gives Nothing, which CType turns into Guid.Empty, so the
            ' lookup runs with an empty guid.
            Dim accountGuid As Guid = CType(Me.m_modelState.HashTable("GUID"), Guid)
            Return Me.GetLastBillRecord(accountGuid)
        End Function

        Public Function GetLastBillTable(ByVal accountGuid As Guid) As DataTable
            Dim schHistory As New BilledHistory
            Return Me.GetLastBillTable(accountGuid, schHistory)
        End Function

        Public Function GetLastBillTable(ByVal accountGuid As Guid, ByVal schHistory As BilledHistory) As DataTable
            Dim cmd As New DAOHelper.DAOCommandBuilder(Me.m_daoHelper)
            ' TOP 1 with BILL_TO_DATE DESC picks the latest bill. If two bills share that
            ' date, which one comes back is not fixed by the query.
            cmd.AddRawSQLText("SELECT TOP 1 * FROM ")
            cmd.AddRawSQLText(schHistory.TableName)
            cmd.AddRawSQLText(" WHERE ")
            cmd.AddSQLExpression(schHistory.Fn(BilledHistory.Fields.BillingAccountGUID, False), "=", accountGuid, DbType.Guid)
            cmd.AddRawSQLText(" ORDER BY ")
            cmd.AddRawSQLText(schHistory.Fn(BilledHistory.Fields.BILL_TO_DATE, False))
            cmd.AddRawSQLText(" DESC")
            Return Me.m_daoHelper.FillDataTable(cmd.BuildDbCommand(True), schHistory.TableName, True, False)
        End Function

        ''' <summary>
        ''' Returns the most recent bill history record of the account in the model state as a dataset.
        ''' </summary>
        ''' <returns>Dataset holding the last bill history table of the account.</returns>
        Public Function GetLastBillHistoryDataset() As DataSet
            Dim accountGuid As Guid = CType(Me.m_modelState.HashTable("GUID"), Guid)
            Dim dt As DataTable = Me.GetLastBillTable(accountGuid)
            Dim ds As DataSet = New DataSet
            ' A table that already belongs to another DataSet cannot be added here.
            ds.Tables.Add(dt)
            Return ds
        End Function

        Public Function PrevalidateForNewBill() As BillExecution.BillHistoryRecord
            'Set default values:
            If ConvHelper.TryBoolean(Me.m_modelState.HashTable("BillExecution_ReturnCurrentBalanceOnly"), False) Then
                Me.m_forBalanceOnly = True
            End If

            'Verify this is an adding request for a bill.
            If Not Me.m_modelState.HashTable.Contains("DataSet") Then Throw New UniqueException("There is no data to run the bill against.")
            Dim verifyDataSet As DataSet = CType(Me.m_modelState.HashTable("DataSet"), DataSet)

            ' GetChanges returns Nothing when no row was added, which the next line turns into
            ' an error. It returns a copy, so the table can go into a new DataSet.
            Dim newBillRow As DataTable = verifyDataSet.Tables("BilledHistory").GetChanges(DataRowState.Added)
            If newBillRow Is Nothing Then Throw New UniqueException("There is no information for running a new bill.")
            If newBillRow.Rows.Count > 1 Then Throw New UniqueException("Only one bill may be run at a time for a given account.")

            ' The model state keeps only the single added bill row from here on.
            verifyDataSet = New DataSet
            verifyDataSet.Tables.Add(newBillRow)
            Me.m_modelState.HashTable("DataSet") = verifyDataSet

            Dim newBillRecord As BillExecution.BillHistoryRecord = New BillExecution.BillHistoryRecord(newBillRow)

            'Verify this is running against the latest bill for the account.
            Dim billingAccountGuid As Guid = newBillRecord.BillingAccountGUID
            Dim lastBillRow As DataTable = Me.GetLastBillTable(billingAccountGuid)
            ' The latest stored bill is read before the new one is saved, so it is the bill
            ' the new one must follow.
            Dim oldBillRecord As BillExecution.BillHistoryRecord = New BillExecution.BillHistoryRecord(lastBillRow)

            'Set default accounting values.
            Me.SetDefaultValues(newBillRecord)

            'Set some additional flags specific to this bill run.
            newBillRecord.IsAccountMissionFunded = Me.GetAccountMissionFunded(billingAccountGuid)

            ' The account's close dates are attached before the verify steps, which receive
            ' the record.
            newBillRecord.LstClosedDates = Me.PrevalidateForNewBill_GetAccountCloseDates(billingAccountGuid)

            'Verify this new bill actually comes after the most recently created bills.
            Me.PrevalidateForNewBill_VerifyBillShouldRun(newBillRecord, oldBillRecord)
            ' Both verify steps run before the date checks. Each one can stop the run by
            ' throwing.
            Me.PrevalidateForNewBill_VerifyNewBillFollowsLastBill(newBillRecord, oldBillRecord)

            'Verify the date range: BILL TO DATE occurs after the BILL FROM DATE.
            If newBillRecord.BillFromDate > newBillRecord.BillToDate Then Throw New UniqueException("The bill from date must occur before the bill to date.")

            'Verify the date range: DUE DATE occurs after the BILL TO DATE.
            If newBillRecord.BillToDate >= newBillRecord.DueDate Then Throw New UniqueException("The due date must occur after the bill to date.")

            ' Cleared so the record carries no completion time before it runs.
            newBillRecord.CompletionTime = Nothing


            'If we are in 'current balance only' mode we must emulate
            If Me.m_forBalanceOnly Then
                'create a 'new bill' like record, setting from BillToDate+1 to one year later of it.
                Me.PrevalidateForNewBill_SetupForCurrentBalanceOnlyMode(newBillRecord)
                ' The balance-only setup must come before the plan reference, which is given
                ' the same flag as the normal path.
                Me.SetBillingCyclePlanReference(newBillRecord, Me.m_forBalanceOnly)
            Else
                Me.SetBillingCyclePlanReference(newBillRecord, Me.m_forBalanceOnly)
            End If

            ' The previous balance is taken from the latest stored bill after all checks have
            ' passed.
            Me.SetPreviousStatementBalance(newBillRecord, oldBillRecord)

            Return newBillRecord
        End Function

        ''' <summary>
        '''     Initializes the charge, adjustment and payment totals of the new bill to zero.
        ''' </summary>
        ''' <param name="newBillRecord"></param>
        ''' <remarks></remarks>
        Private Sub SetDefaultValues(ByVal newBillRecord As BillExecution.BillHistoryRecord)
            ' Each total gets a zero entry so the record has a value even when no adjustments,
            ' payments or charges are found.
            newBillRecord.AddAdjustmentCharge(0) 'Set default: Building the new bill assumes the default account adjustment payment is zero.
            newBillRecord.AddPayment(0) 'Set default: Building the new bill assumes the default account payment charge is zero.
            newBillRecord.AddNonMissionFundedOneTimeCharge(0)
            newBillRecord.AddNonMissionFundedRecurringCharge(0)
            newBillRecord.AddNonMissionFundedCallCharge(0)
            newBillRecord.AddMissionFundedOneTimeCharge(0)
            newBillRecord.AddMissionFundedRecurringCharge(0)
            newBillRecord.AddMissionFundedCallCharge(0)

        End Sub


#End Region

    End Class
#End Region

End Class
