' Runs the late-payment process for overdue billing accounts and records each step taken. A custom
' action key starts a pass that hands each overdue account to the framework's overdue-account
' manager. A second path reads the configured actions, ordered by days past due, and the
' overdue-balance view, then picks at most one step per account: assignment, resolution or the
' next escalation. Performing a step sends notices built from stored templates to the subscriber
' and commanding officer, by email, print or both, may create a work order, and then writes a
' history row. One shared Document.LatePayment carries the account, subscriber and officer rows
' between these steps, so its rows must be set before notice text is built.
Imports Unique.CAIRS.DAO
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Document
Imports Unique.CAIRS.Common.Helpers
Imports Unique.Framework.ClassicBilling.LatePayment
Imports Unique.DTO.View

Namespace Global.Unique.CAIRS.DAO
''' <summary>
''' Data-access class for the late-payment actions table that also drives overdue-account
''' processing.
''' </summary>
Public Class LatePaymentActions
    Inherits DAOBase

    ''' <summary>
    ''' Declared without a type, so it holds an Object. It stays Nothing until
    ''' GetLocalCurrencySymbol first loads it, and is then reused for the life of the instance.
    ''' </summary>
    Private m_currencySymbol

    Public Sub New()
        ' Settings is a shared function, so it can run before the base constructor to build the
        ' helper that configures this DAO.
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Loads the Current_Currency_Symbol system setting on the first call and returns the cached
    ''' value after that. The garnishment history export uses it for amounts.
    ''' </summary>
    Private Function GetLocalCurrencySymbol() As String
        If (m_currencySymbol Is Nothing) Then
            Using helpSetting As New Common.Helpers.DAOCore.Setting.System.LoadValueByName
                m_currencySymbol = helpSetting.GetValue("Current_Currency_Symbol")
            End Using
        End If
        Return m_currencySymbol.ToString
    End Function

#Region " New Install Required Settings "
    ''' <summary>
    ''' The list is sorted by Days_Past_Due, and the insert/update and list screens share the same
    ''' display name.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim newSettings As New DAOBaseHelper(New Actions.LatePaymentActions, "Late Payment Actions")
        newSettings.PrimarySortField = Common.Schema.LatePaymentActions.Fields.Days_Past_Due.ToString
        newSettings.SourceSchema = New Common.Schema.LatePaymentActions
        newSettings.Displays.InsertUpdate = "LatePaymentActions.List"
        newSettings.Displays.List = "LatePaymentActions.List"

        Return newSettings
    End Function
#End Region

#Region " Custom Action Keys "
    ''' <summary>
    ''' Only the ManageOverdueAccounts insert key is handled here. Every other key goes to the base
    ''' class unchanged.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "LatePaymentActions.INSERT.ManageOverdueAccounts"
                ManageOverdueAccounts(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
#End Region

#Region " Manage Overdue Accounts "

    ''' <summary>
    ''' Stops early when late-payment management is turned off or when no accounts are returned.
    ''' Otherwise it logs the total count once, then logs and processes each account in the order
    ''' the manager returned them.
    ''' </summary>
    Private Sub ManageOverdueAccounts(ByVal p_modelState As Utilities.ModelState)
        Dim helpManager As New Unique.Framework.ClassicBilling.LatePayment.Data.ManageOverDueAccounts

        Using helpManager
            If Not helpManager.UsingLatePaymentManagement Then
                Exit Sub
            End If

            Dim listAccounts As IEnumerable(Of Unique.DTO.View.AccountOverdueBalance.DTOBasic) = helpManager.LoadAllAccounts
            If Not listAccounts.Any() Then
                Exit Sub
            End If

            ' Counted once and reused for both the log constructor and the total-records figure,
            ' so the sequence is not enumerated again for each use.
            Dim accountCount As Integer = listAccounts.Count

            ' The log is disposed inside the manager's Using block, so the final "All accounts
            ' processed" message is written before the manager is released.
            Using log As New Common.Helpers.DAOCore.Log.ServiceLogHelper(p_modelState, accountCount, True)
                log.UpdateTotalRecordsToProcess(accountCount)

                For Each onyAccount In listAccounts
                    log.IncrementRecordNumber()
                    log.UpdateMessage("Processing account, " & onyAccount.AccountNumber, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal)
                    helpManager.ProcessAccount(onyAccount)
                Next
                log.UpdateMessage("All accounts processed.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Loads the action table in ascending Days_Past_Due order, which the per-account loops depend
    ''' on because they stop at the first threshold above the account's days. If there are no
    ''' actions or no overdue accounts, nothing is logged or processed.
    ''' </summary>
    Private Sub ManageOverdueAccountsOld(ByVal p_modelState As Utilities.ModelState)
        Dim schLates As New Common.Schema.LatePaymentActions
        Dim dtLateActions As DataTable = DoSelectWithoutDisplay(schLates.TableName, , "ORDER BY " & schLates.Fn(Common.Schema.LatePaymentActions.Fields.Days_Past_Due))
        If Not ADOMod.IsDataTableWithRows(dtLateActions) Then
            Exit Sub
        End If

        ' A single document is shared by every account in this pass. Each account overwrites only
        ' the rows it sets.
        Dim docLatePayment As New Document.LatePayment
        Dim schAccountOverdue As Schema.View.AccountOverdueBalance = docLatePayment.FieldAccount.SchAccount
        Dim dt As DataTable = DoSelectWithoutDisplay(schAccountOverdue.ViewName)

        If Not ADOMod.IsDataTableWithRows(dt) Then
            Exit Sub
        End If

        ' The log is sized to the overdue row count. Each row increments it inside
        ' ManageOverdueAccounts_ProcessAccount, including rows that need no action.
        Using log As New Common.Helpers.DAOCore.Log.ServiceLogHelper(p_modelState, dt.Rows.Count, True)

            '   Look at the days past due for each qualified account
            For Each drAccount As DataRow In dt.Rows
                ManageOverdueAccounts_ProcessAccount(drAccount, dtLateActions, docLatePayment, log)
            Next

        End Using
    End Sub

    ''' <summary>
    ''' Takes the late-payment step due for one overdue account (a row of AccountOverdueBalance):
    ''' dtLateActions holds the LatePaymentActions rows ordered by days past due. The log may be Nothing.
    ''' </summary>
    Friend Sub ManageOverdueAccounts_ProcessAccount(ByVal drAccount As DataRow, ByVal dtLateActions As DataTable, ByVal docLatePayment As Document.LatePayment,
                                                   ByVal log As Common.Helpers.DAOCore.Log.ServiceLogHelper)
        ' Column ordinals are found by schema field name, so the actions table and account table
        ' may have columns in any order.
        Dim schLates As New Common.Schema.LatePaymentActions
        Dim intDaysColPos As Integer = dtLateActions.Columns(schLates.Fn(Common.Schema.LatePaymentActions.Fields.Days_Past_Due)).Ordinal
        Dim intActionColPos As Integer = dtLateActions.Columns(schLates.Fn(Common.Schema.LatePaymentActions.Fields.Action)).Ordinal
        Dim schAccountOverdue As Schema.View.AccountOverdueBalance = docLatePayment.FieldAccount.SchAccount

        Dim helpDao As New DAOHelper
        Dim schLastAction As New Schema.View.AccountLastOverdueActionDetail
        Dim fnLastOverdueActionGuid As String = schLastAction.Fn(Schema.View.AccountLastOverdueActionDetail.Fields.GUID)

        Dim dt As DataTable = drAccount.Table
        Dim intDaysPastDueColPos As Integer = dt.Columns(schAccountOverdue.Fn(Schema.View.AccountDaysPastDue.Fields.Days_Past_Due)).Ordinal

        Dim intAcctGuidColPos As Integer = dt.Columns(schAccountOverdue.Fn(Schema.View.AccountDaysPastDue.Fields.GUID)).Ordinal
        Dim intAcctNumColPos As Integer = dt.Columns(schAccountOverdue.Fn(Schema.View.AccountDaysPastDue.Fields.Account_Number)).Ordinal

        Dim guidAcct As Guid = drAccount.Item(intAcctGuidColPos)
        Dim intDaysPastDue As Integer = drAccount.Item(intDaysPastDueColPos)
        ' Reads the account's last overdue action value from AccountLastOverdueActionDetail.
        ' DBNull means no earlier action and becomes 0. The value is compared against the
        ' Days_Past_Due thresholds below, so it acts as the days level of the last step taken.
        Dim scalar As Object = ExecuteScalarByRecord(helpDao, schLastAction.ViewName, fnLastOverdueActionGuid, guidAcct)
        Dim intLastAction As Integer = 0

        If Not scalar Is DBNull.Value Then
            intLastAction = CInt(scalar)
        End If

        Dim acctNumber As String = drAccount.Item(intAcctNumColPos).ToString
        Dim logMessage As String = "Processing account, " & acctNumber

        ' Counted before any early return, so skipped accounts still advance the record number.
        log?.IncrementRecordNumber()

        ' When log is Nothing, nothing is written. In Minimal mode one line per account is
        ' written. In any other mode ": " is appended to the prefix, so later detailed messages
        ' read "Processing account, 123: Checking account ownership.".
        If log Is Nothing Then
        ElseIf log.NotificationLevel = Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal Then
            log?.UpdateMessage(logMessage, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal)
        Else
            logMessage = logMessage & ": "
            log?.UpdateMessage(logMessage & "Checking days past due.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed)
        End If

        '   See if there is an action to be taken
        If intLastAction <= 0 AndAlso intDaysPastDue <= 0 Then
            ' Skips accounts with no earlier action that are not past due. For example, last 0 and
            ' days 0 skips the account, while last 30 and days 0 carries on so the account can be
            ' resolved.
            Return
        End If

        '   There is an action to take on this account.  Get the actions

        '   Set the account into the document
        docLatePayment.FieldAccount.RelatedDataRow = drAccount

        log?.UpdateMessage(logMessage & "Checking account ownership.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed)

        '   Load the account's owning individual
        '
        '   Is this billing account consolidated?
        Dim schConList As New Schema.View.AccountConsolidatedList
        ' A row in AccountConsolidatedList ties the billing account to a subscriber. Without such
        ' a row, only the assignment path below runs.
        Dim dtCon As DataTable = DoSelectWithoutDisplay(schConList.ViewName, New Search.Item(schConList.Fn(Schema.View.AccountConsolidatedList.Fields.GUID), "=", guidAcct, DbType.Guid))

        ' Not consolidated: every action row whose Action is AssignAccount is performed, whatever
        ' the days past due, and each one writes its own history row.
        If Not ADOMod.IsDataTableWithRows(dtCon) Then
            '   The account is NOT consolidated.  Get the ACTION for days past due.
            Dim drLatesForAccount As DataRow() = dtLateActions.Select(schLates.Fn(Common.Schema.LatePaymentActions.Fields.Action) & " = " & Common.Schema.LatePaymentActions.Action.AssignAccount)

            For Each drLateNotice As DataRow In drLatesForAccount
                '   Perform the action here
                ManageOverdueAccounts_PerformLatePaymentAction(guidAcct, docLatePayment, drLateNotice, schLates)
            Next
            Return
        Else
            '   The account is consolidated.  Get the individual guid
            Dim drConsol As DataRow = dtCon.Rows(0)
            ' Only the first consolidated row is used. An empty subscriber GUID ends processing
            ' with no action and no history.
            Dim guidSubscriber As Guid = GuidHelper.ObjectToGuid(drConsol.Item(schConList.Fn(Schema.View.AccountConsolidatedList.Fields.SubscriberGUID)))
            If guidSubscriber = Guid.Empty Then
                '   This should never really happen, but just in case...
                Return
            End If

            '   Load the individual's information
            log?.UpdateMessage(logMessage & "Loading related subscriber record.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed)
            Dim schSubMain As Schema.SubscriberMain = docLatePayment.FieldSubcriber.SchSubcriber
            Dim dtSub As DataTable = DoSelectWithoutDisplay(schSubMain.TableName, New Search.Item(schSubMain.Fn(Schema.SubscriberMain.Fields.GUID), "=", guidSubscriber, DbType.Guid))
            ' Assumes the subscriber record exists. The row becomes the source for the
            ' subscriber's email, work-order fields and template placeholders.
            docLatePayment.FieldSubcriber.RelatedDataRow = dtSub.Rows(0)

            log?.UpdateMessage(logMessage & "Loading commanding officer record.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed)
            Dim schResolvedOfficer As New Schema.View.SubCommandingOfficerResolved
            ' The commanding officer is resolved through a view keyed by the subscriber GUID. An
            ' empty result skips loading the officer row.
            Dim guidOfficer As Guid = GuidHelper.ObjectToGuid(ExecuteScalarByRecord(helpDao, schResolvedOfficer.ViewName, schResolvedOfficer.FnAdditional(Schema.View.SubCommandingOfficerResolved.AdditionalFields.CommandingOfficer), guidSubscriber, schResolvedOfficer.Fn(Schema.SubscriberMain.Fields.GUID)))

            '   Load the individusl's commanding officer
            If guidOfficer <> Guid.Empty Then
                Dim schOfficerMain As Schema.CommandingOfficer = docLatePayment.FieldCommandingOfficer.SchOfficer
                Dim dtOfficer As DataTable = DoSelectWithoutDisplay(schOfficerMain.TableName, New Search.Item(schOfficerMain.Fn(Schema.CommandingOfficer.Fields.GUID), "=", guidOfficer, DbType.Guid))
                docLatePayment.FieldCommandingOfficer.RelatedDataRow = dtOfficer.Rows(0)
            End If


            '   Subscriber is all set.
            '   Now see if the status needs to be set back to current.

            If intLastAction > 0 And intDaysPastDue = 0 Then
                '   The status needs to be set back to current.
                log?.UpdateMessage(logMessage & "Setting status to current.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed)

                '   Resolve this account
                Dim drLateNotice As DataRow = Nothing

                '   Find the resolve action
                For Each drLatesActions As DataRow In dtLateActions.Rows
                    ' Resolve search: scans actions in ascending order and stops at the first
                    ' 0-day row. That row is used only if its Action is Resolve. Otherwise
                    ' drLateNotice stays Nothing, and the call below does nothing and writes no
                    ' history.
                    Dim intLateDays As Int16 = CShort(drLatesActions(intDaysColPos))

                    If intLateDays = 0 Then
                        ' The Action column is read as a byte and treated as the Action enum code.
                        Dim lateActionCode As Common.Schema.LatePaymentActions.Action = CByte(drLatesActions(intActionColPos))

                        If lateActionCode = Common.Schema.LatePaymentActions.Action.Resolve Then
                            drLateNotice = drLatesActions
                        End If

                        '   Instead of just accepting the path that our #days past does NOT appear in the action table
                        '   the first ZERO appearance is considered to be the resolve action.
                        '   To override this logic, ADD the ACTION CODE => RESOLVE

                        Exit For
                    End If
                Next

                '   Perform the action here
                ManageOverdueAccounts_PerformLatePaymentAction(guidAcct, docLatePayment, drLateNotice, schLates)
            Else
                '   What is their status?
                '   Find the ACTION for this days past due

                For Each drLatesActions As DataRow In dtLateActions.Rows
                    ' Escalation: with thresholds 0, 30, 60 and 90, days 65 and last action 30,
                    ' the 0 row is skipped, 30 is not above 30, and 60 is performed. Only one step
                    ' runs per call, so an account at 95 days with no earlier action gets the 30
                    ' step now and later steps on later runs.
                    Dim intLateDays As Int16 = CShort(drLatesActions(intDaysColPos))

                    ' Because the rows are ascending, the first threshold above the account's days
                    ' ends the search.
                    If intLateDays > intDaysPastDue Then
                        Exit For
                    End If

                    If intLateDays > 0 AndAlso intLateDays > intLastAction Then
                        log?.UpdateMessage(logMessage & "Setting next overdue status.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed)
                        '   Perform the action here
                        ManageOverdueAccounts_PerformLatePaymentAction(guidAcct, docLatePayment, drLatesActions, schLates)
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub ManageOverdueAccounts_PerformLatePaymentAction(ByVal acctGuid As Guid, ByVal docLatePayment As Document.LatePayment,
                                                       ByVal drLate As DataRow, ByVal schLateActions As Schema.LatePaymentActions)
        ' A missing action row means no notice, no work order and no history entry.
        If drLate Is Nothing Then
            Exit Sub
        End If

        '   Perform whatever action the notice guides
        ManageOverdueAccounts_PerformLatePaymentAction_DoRelatedAction(acctGuid, docLatePayment, drLate, schLateActions)

        '   Log this action
        Dim schHistory As New Schema.LatePaymentActionHistory
        ' History is written only after the related action returns. If sending or work-order
        ' creation throws, no history row is saved for this step.
        Dim dtHistory As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(schHistory)
        Dim guidActionId As Guid = drLate.Item(schLateActions.Fn(Common.Schema.LatePaymentActions.Fields.GUID))

        Dim drHistory As DataRow = dtHistory.NewRow
        ' Each step gets a new history GUID, the current local time, the account and the action
        ' row's GUID, and is saved through DoUpdateWithoutDisplay.
        drHistory(schHistory.Fn(Common.Schema.LatePaymentActionHistory.Fields.GUID)) = Guid.NewGuid
        drHistory(schHistory.Fn(Common.Schema.LatePaymentActionHistory.Fields.Action_Date)) = Now()
        drHistory(schHistory.Fn(Common.Schema.LatePaymentActionHistory.Fields.BillingAccountGUID)) = acctGuid
        drHistory(schHistory.Fn(Common.Schema.LatePaymentActionHistory.Fields.LatePaymentActionGUID)) = guidActionId
        dtHistory.Rows.Add(drHistory)

        DoUpdateWithoutDisplay(dtHistory)
    End Sub

    Private Sub ManageOverdueAccounts_PerformLatePaymentAction_DoRelatedAction(ByVal acctGuid As Guid,
                                                       ByVal docLatePayment As Document.LatePayment,
                                                       ByVal drLate As DataRow, ByVal schLateActions As Schema.LatePaymentActions)
        ' Each GUID selects a stored notice template for one recipient. An empty GUID, which
        ' includes a null column, suppresses that recipient's notice except for wage garnishment,
        ' which has built-in text.
        Dim guidForSubscriber As Guid = GuidHelper.ObjectToGuid(drLate(schLateActions.Fn(Common.Schema.LatePaymentActions.Fields.LatePaymentEMailNoticeSubscriber)))
        Dim guidForCommandingOfficer As Guid = GuidHelper.ObjectToGuid(drLate(schLateActions.Fn(Common.Schema.LatePaymentActions.Fields.LatePaymentEMailNoticeCommandingOfficer)))
        ' The subscriber notice is sent before the officer notice, and both are sent before any
        ' work order is created.
        Dim intActionCode As Common.Schema.LatePaymentActions.Action = CByte(drLate(schLateActions.Fn(Common.Schema.LatePaymentActions.Fields.Action)))

        '   Send the subscriber counterpart
        ManageOverdueAccounts_PerformLatePaymentAction__EmailDocument(guidForSubscriber, docLatePayment, False, drLate, schLateActions, intActionCode, acctGuid)

        '   Send the commanding officer counterpart
        ManageOverdueAccounts_PerformLatePaymentAction__EmailDocument(guidForCommandingOfficer, docLatePayment, True, drLate, schLateActions, intActionCode, acctGuid)

        '   Perform additional actions that require use of the business object
        Select Case intActionCode
            ' Work_Order_Generated always tries to create a work order. SetAccountInactive creates
            ' one only when a template is set, which is checked inside.
            Case Common.Schema.LatePaymentActions.Action.Work_Order_Generated
                ManageOverdueAccounts__GenerateWorkOrder(acctGuid, docLatePayment, drLate, schLateActions, intActionCode)
            Case Common.Schema.LatePaymentActions.Action.SetAccountInactive
                ManageOverdueAccounts__GenerateWorkOrder(acctGuid, docLatePayment, drLate, schLateActions, intActionCode)
        End Select
    End Sub

    ''' <summary>
    ''' Builds a ModelState whose hashtable keys are work-order field names, fills it from the
    ''' subscriber row, the account and the action row, then creates the work order under this DAO's
    ''' user privileges.
    ''' </summary>
    Private Sub ManageOverdueAccounts__GenerateWorkOrder(ByVal acctGuid As Guid, ByVal docLatePayment As Document.LatePayment,
                                      ByVal drLate As DataRow, ByVal schLateActions As Schema.LatePaymentActions,
                                      action As Common.Schema.LatePaymentActions.Action)

        Dim schWorkOrders As New Schema.WorkOrderMain
        Dim modelCreate As New Utilities.ModelState("")
        '   Load the work order masic
        Dim guidWorkOrderTemplate As Guid = GuidHelper.ObjectToGuid(drLate(schLateActions.Fn(Common.Schema.LatePaymentActions.Fields.WorkOrderTemplateUsedToCreateJob)))

        ' For SetAccountInactive, a missing template means no work order at all.
        If action = Schema.LatePaymentActions.Action.SetAccountInactive Then
            If guidWorkOrderTemplate = Guid.Empty Then
                Exit Sub
            End If
        End If

        ' Reads FieldSubcriber.RelatedDataRow, which the consolidated path sets for the current
        ' account.
        With docLatePayment.FieldSubcriber
            '   Subscriber ID
            ManageOverdueAccounts__GenerateWorkOrder_AddModelItem(modelCreate, schWorkOrders.Fn(Common.Schema.WorkOrderMain.Fields.SubscriberGUID),
                                                                  .RelatedDataRow, .SchSubcriber.Fn(Common.Schema.SubscriberMain.Fields.Subscriber_Id))

            '   Subscriber guid
            ManageOverdueAccounts__GenerateWorkOrder_AddModelItem(modelCreate, schWorkOrders.Fn(Common.Schema.WorkOrderMain.Fields.SubscriberGUID),
                                                                  .RelatedDataRow, .SchSubcriber.Fn(Common.Schema.SubscriberMain.Fields.GUID))

            '   Subscriber first name
            ManageOverdueAccounts__GenerateWorkOrder_AddModelItem(modelCreate, schWorkOrders.Fn(Common.Schema.WorkOrderMain.Fields.SubscriberFirstName),
                                                                  .RelatedDataRow, .SchSubcriber.Fn(Common.Schema.SubscriberMain.Fields.First_Name))
        End With

        '   Account guid
        ManageOverdueAccounts__GenerateWorkOrder_AddModelItem(modelCreate, schWorkOrders.Fn(Common.Schema.WorkOrderMain.Fields.AccountGUID), acctGuid)

        '   IR guid
        ManageOverdueAccounts__GenerateWorkOrder_AddModelItem(modelCreate, schWorkOrders.Fn(Common.Schema.WorkOrderMain.Fields.IR_Log_GUID),
                                                              drLate, schLateActions.Fn(Common.Schema.LatePaymentActions.Fields.AssociateOrCreateIRLogGUID))

        '   Work order template guid
        ManageOverdueAccounts__GenerateWorkOrder_AddModelItem(modelCreate, schWorkOrders.Fn(Common.Schema.WorkOrderMain.Fields.TemplateGUID),
                                                              drLate, schLateActions.Fn(Common.Schema.LatePaymentActions.Fields.WorkOrderTemplateUsedToCreateJob))

        Dim winWorkOrder As New WorkOrderMain
        winWorkOrder.CreateWorkOrderFromModel(modelCreate, Me.m_UserPrivs, schWorkOrders)
    End Sub

    ''' <summary>
    ''' Reads one column from the row and stores it under the model key through the overload below.
    ''' </summary>
    Private Sub ManageOverdueAccounts__GenerateWorkOrder_AddModelItem(ByVal modelOrder As Utilities.ModelState,
                                                                      ByVal keyInModel As String, ByVal drData As DataRow, ByVal colInDataRow As String)
        Dim objData As Object = drData.Item(colInDataRow)

        ManageOverdueAccounts__GenerateWorkOrder_AddModelItem(modelOrder, keyInModel, objData)
    End Sub

    Private Sub ManageOverdueAccounts__GenerateWorkOrder_AddModelItem(ByVal modelOrder As Utilities.ModelState,
                                                                      ByVal keyInModel As String, ByVal objData As Object)
        ' DBNull, Nothing and empty-text values are not stored, so the work order gets only fields
        ' that have real values. A stored value replaces any earlier value under the same key.
        If objData Is DBNull.Value OrElse objData Is Nothing OrElse objData.ToString = String.Empty Then
            Exit Sub
        Else
            modelOrder.HashTable.Item(keyInModel) = objData
        End If
    End Sub

    ''' <summary>
    ''' Chooses the subject and body, decides between print and email from the account's newest
    ''' bill, fills template placeholders, then prints and/or emails a PDF of the notice.
    ''' </summary>
    Private Sub ManageOverdueAccounts_PerformLatePaymentAction__EmailDocument(ByVal docGuid As Guid, ByVal docLatePayment As Document.LatePayment,
                   ByVal forCommandingOfficer As Boolean, ByVal drLate As DataRow,
                   ByVal schLateActions As Schema.LatePaymentActions,
                   action As Common.Schema.LatePaymentActions.Action,
                   acctGuid As Guid)

        Dim noticeSubject As String
        Dim noticeBody As String

        ' Wage garnishment with no template uses fixed text. The officer version names the account
        ' number taken from the current account row.
        If docGuid = Guid.Empty AndAlso action = Schema.LatePaymentActions.Action.WageGarnishment Then
            noticeSubject = "Wage garnishment notice"
            If forCommandingOfficer = True Then
                With docLatePayment.FieldAccount
                    Dim acctNumber As String = .RelatedDataRow.Item(.SchAccount.Fn(Common.Schema.View.AccountDaysPastDue.Fields.Account_Number)).ToString
                    noticeBody = "Due to account delinquency, the wages of the individual responsible for account, " & acctNumber & " need to be garnished."
                End With
            Else
                noticeBody = "This notice is to inform you that your wages are now being garnished for the purpose of paying overdue account balances."
            End If
        Else
            ' Any other action with no template sends nothing to this recipient.
            If docGuid = Guid.Empty Then
                Exit Sub
            End If
            noticeSubject = ManageOverdueAccounts_PerformLatePaymentAction__EmailDocument_GetSubject(docGuid)
            noticeBody = ManageOverdueAccounts_PerformLatePaymentAction__EmailDocument_GetBody(docGuid)
        End If

        Dim deliverToPdf As Boolean = False
        Dim deliverByEmail As Boolean = False

        '   Load delivery preferences
        Dim helpBilling As Common.Helpers.Billing.BillsByDeliveryMethod = Nothing
        Dim schBillsView As New Schema.View.BillsByDeliveryMethod
        Dim searchItem As Search.Item = New Search.Item(schBillsView.Fn(Common.Schema.View.BillsByDeliveryMethod.Fields.GUID), "=", acctGuid, DbType.Guid)
        ' Bills for the account are ordered newest first, and only the first row supplies the
        ' delivery preferences.
        Dim dtBilling As DataTable = Me.DoSelectWithoutDisplay(schBillsView.ViewName, searchItem, False, " ORDER BY " & schBillsView.Fn(Common.Schema.View.BillsByDeliveryMethod.Fields.Billed_Date) & " DESC", 1)

        If ADOMod.IsDataTableWithRows(dtBilling) Then
            helpBilling = New Common.Helpers.Billing.BillsByDeliveryMethod(dtBilling.Rows(0))
            ' A commanding officer notice is always emailed and never printed.
            If forCommandingOfficer = True Then
                '   Legal communication must ALWAYS be sent to the external address.
                deliverByEmail = True

            Else
                ' For the subscriber, a non-None email preference means email and a non-None mail
                ' preference means print. Both can apply, and when both are None nothing is
                ' delivered.
                deliverByEmail = Not (helpBilling.Values.EMailDeliveryPreference = Schema.BillingAccount.DeliveryOption.None)
                deliverToPdf = Not (helpBilling.Values.MailDeliveryPreference = Schema.BillingAccount.DeliveryOption.None)
            End If
        Else
            '   No delivery preferences.  This goes through email.
            deliverByEmail = True
        End If

        '-----
        '   Print and/or deliver
        '       Plain text email.  The legal document is entirely text.

        docLatePayment.DocumentText = noticeBody
        ' Placeholders are filled from the document's current rows, so the account, subscriber and
        ' officer rows must already be set for this account.
        docLatePayment.ReplaceDataFieldsWithValues()

        ' helpBilling is Nothing when the account has no bill. The export manager still receives
        ' the subject and filled text.
        Dim exportManager As New LateNoticeExportManager(helpBilling, noticeSubject, docLatePayment.DocumentText, Me)
        '-----
        '   Print a copy
        If deliverToPdf Then
            ' Prints the report built by LateNoticeExportManager's override, before any email
            ' step, so a print can happen even if the email is later skipped.
            Dim printManager As New Common.UniquePrintManager(exportManager.ExportToReportObject(True))
            printManager.Print()
        End If

        '-----
        '   Email the document
        If deliverByEmail Then
            With New EmailSend
                '   Identify the individual here
                Dim owningIndividualName As String = "(unknown)"

                ' Despite its name, owningIndividualName holds the account number column. It stays
                ' "(unknown)" when there is no account row.
                If docLatePayment Is Nothing OrElse docLatePayment.FieldAccount Is Nothing Then
                    '   No owning individual
                Else
                    With docLatePayment.FieldAccount
                        Dim fieldOwner As String = .SchAccount.Fn(Common.Schema.View.AccountDaysPastDue.Fields.Account_Number)
                        If Not .RelatedDataRow Is Nothing Then
                            owningIndividualName = .RelatedDataRow(fieldOwner).ToString
                        End If
                    End With
                End If

                '   Attach the PDF document
                '       Set filename to the subject
                Dim pdfBytes As Byte() = exportManager.ExportToPDFBytes()
                ' The PDF is named after the subject, with characters that are invalid in file
                ' names replaced.
                Dim fileName As String = FileHelperFunctions.ReplaceInvalidCharactersInFileName(noticeSubject) & ".pdf"

                .AddAttachment(New EmailSend.EmailAttachmentHelper(pdfBytes, fileName))

                ' A garnishment notice to the officer also gets a second PDF holding the account's
                ' late-payment history.
                If action = Schema.LatePaymentActions.Action.WageGarnishment AndAlso forCommandingOfficer = True Then
                    '   Get the payment actions here
                    Dim schHistorical As New Schema.View.AccountLatePaymentHistory
                    Dim modelHistory As New Utilities.ModelState("")
                    ' The account GUID is placed under the history GUID field name, and DoList
                    ' filters on BillingAccountGUID. The result is read back from the model's
                    ' "DataSet" entry.
                    modelHistory.HashTable.Item(Schema.LatePaymentActionHistory.Fields.GUID.ToString) = acctGuid
                    Me.DoList(modelHistory, "LatePaymentHistory.List", schHistorical.Fn(Common.Schema.LatePaymentActionHistory.Fields.BillingAccountGUID), " ORDER BY " & schHistorical.Fn(Common.Schema.LatePaymentActionHistory.Fields.Action_Date) & " DESC ")
                    Dim dsHistory As DataSet = DirectCast(modelHistory.HashTable.Item("DataSet"), DataSet)
                    If ADOMod.IsDatasetWithRows(dsHistory) = True Then
                        Dim dtHist As DataTable = dsHistory.Tables(0)
                        Dim filterOut As Boolean = False
                        Dim colIndexRescindKey As Integer = dtHist.Columns(schHistorical.Fn(Common.Schema.LatePaymentActionHistory.Fields.LatePaymentActionGUID)).Ordinal
                        ' Rows run newest first. Once a row with a null action GUID appears, that
                        ' row and every older row are deleted. For example, rows A, B, null, C
                        ' keep only A and B.
                        For Each drHist As DataRow In dtHist.Rows
                            If drHist.IsNull(colIndexRescindKey) Then
                                filterOut = True
                            End If
                            '   For wage garnishments, this report will only show the account's assignment until
                            '   the latest wage garnishment resolution
                            If filterOut Then
                                drHist.Delete()
                            End If
                        Next
                        ' Commits the deletions so the export sees only the kept rows.
                        dtHist.AcceptChanges()

                        Dim expHistory As New DatasetExportObject(dsHistory, "Late Payment Action History", GetLocalCurrencySymbol)
                        Dim ue As New UniqueExportBase(noticeSubject, UniqueExportBase.ExportOption.PerformActionOut)
                        Dim lstImages As New List(Of ExportableBaseObject)
                        lstImages.Add(expHistory)

                        ' PDF orientation and data widths come from system settings, and
                        ' CBool/CInt throw if a setting is not convertible.
                        ue.LandscapeOrientation = CBool(SystemSettings.GetSystemSetting("Default PDF to Landscape"))
                        ue.LandscapeDataWidth = CInt(SystemSettings.GetSystemSetting("PDF Landscape Width"))
                        ue.PortraitDataWidth = CInt(SystemSettings.GetSystemSetting("PDF Portrait Width"))

                        ue.ExcludePageHeading = True
                        pdfBytes = ue.ExportToPDFBytes(lstImages)
                        ' The package name combines the account number with today's short date,
                        ' and invalid file-name characters are replaced.
                        fileName = FileHelperFunctions.ReplaceInvalidCharactersInFileName("Garnishment Package for account " & owningIndividualName & " - " & Now.ToShortDateString) & ".pdf"


                        .AddAttachment(New EmailSend.EmailAttachmentHelper(pdfBytes, fileName))
                    End If
                End If

                '   Load the email address
                Dim emailAddress As String = String.Empty
                ' The officer gets the officer row's address. Anyone else gets the subscriber
                ' row's address.
                If forCommandingOfficer = True Then
                    If Not docLatePayment Is Nothing AndAlso Not docLatePayment.FieldCommandingOfficer Is Nothing Then
                        With docLatePayment.FieldCommandingOfficer
                            Dim fieldEmail As String = .SchOfficer.Fn(Common.Schema.CommandingOfficer.Fields.EMail_Address)
                            If Not .RelatedDataRow Is Nothing Then
                                emailAddress = .RelatedDataRow(fieldEmail).ToString
                            End If
                        End With
                    End If
                Else
                    '   Get the subscriber's email address
                    '   Email is used as a backup delivery if CO address is missing
                    '   Email is the only way a subscriber receives his notice

                    If Not docLatePayment Is Nothing AndAlso Not docLatePayment.FieldSubcriber Is Nothing Then
                        With docLatePayment.FieldSubcriber
                            Dim fieldEmail As String = .SchSubcriber.Fn(Common.Schema.SubscriberMain.Fields.Email_Address)
                            If Not .RelatedDataRow Is Nothing Then
                                emailAddress = .RelatedDataRow(fieldEmail).ToString
                            End If
                        End With
                    End If
                End If

                ' With no address, an error is written to the event log and the email is dropped.
                ' Any print already made still stands, and history is still written by the caller.
                If emailAddress = String.Empty Then
                    Common.EventLogWriter.WriteToEventLog("Error in WinServiceController:" & vbNewLine & vbNewLine &
                    "No email address is available for account, " & owningIndividualName, EventLogEntryType.Error)
                    Exit Sub
                Else
                    .EMAIL_SUBJECT = noticeSubject
                    .EMAIL_BODY = docLatePayment.DocumentText
                    ' The body is sent as HTML, including the fixed plain-text garnishment
                    ' messages.
                    .IsBodyHtml = True
                    .TO_ADDRESS_STRING = emailAddress
                    .SendEmail()
                End If
            End With
        End If
        '-----

    End Sub

    ''' <summary>
    ''' Reads the notice header for the template GUID and assumes it exists. An empty Email_Subject
    ''' falls back to Notice_Name.
    ''' </summary>
    Private Function ManageOverdueAccounts_PerformLatePaymentAction__EmailDocument_GetSubject(docGuid As Guid) As String
        '   Email reader
        Dim schEmail As New Schema.LatePaymentNoticeMain
        Dim dtEmail As DataTable = DoSelectWithoutDisplay(schEmail.TableName, New Search.Item(schEmail.Fn(Common.Schema.LatePaymentNoticeMain.Fields.GUID), "=", docGuid, DbType.Guid))
        Dim drEmail As DataRow = dtEmail.Rows(0)
        Dim emailSubject As String = Utilities.StringManip.ObjectToCStr(drEmail.Item(schEmail.Fn(Common.Schema.LatePaymentNoticeMain.Fields.Email_Subject)))

        If emailSubject = String.Empty Then
            '   The subject is null.  Use the name.
            emailSubject = CStr(drEmail.Item(schEmail.Fn(Common.Schema.LatePaymentNoticeMain.Fields.Notice_Name)))
        End If

        Return emailSubject
    End Function

    ''' <summary>
    ''' Returns the HTML body stored for the template, looked up by NoticeTemplateGUID. A missing
    ''' body becomes text through ObjectToCStr.
    ''' </summary>
    Private Function ManageOverdueAccounts_PerformLatePaymentAction__EmailDocument_GetBody(docGuid As Guid) As String
        Dim helpDao As New DAOHelper
        Dim schBody As New Schema.LatePaymentNoticeBody
        Return Utilities.StringManip.ObjectToCStr(ExecuteScalarByRecord(helpDao, schBody.TableName, schBody.Fn(Common.Schema.LatePaymentNoticeBody.Fields.DocumentBodyHTML), docGuid, schBody.Fn(Common.Schema.LatePaymentNoticeBody.Fields.NoticeTemplateGUID)))
    End Function

#Region "Delivery Class"
    ''' <summary>
    ''' Bill export manager that lays out a notice in place of bill data, reusing the base class's
    ''' header, address section and page overlay.
    ''' </summary>
    Private Class LateNoticeExportManager
        Inherits BillExecution.BillExportManager

        Private m_daoBaseClass As DAOBase
        Private m_noticeText As String

        Public Sub New(helpBillRecord As Common.Helpers.Billing.BillsByDeliveryMethod, noticeTitle As String, noticeText As String, daoBaseClass As DAOBase)

            MyBase.New(noticeTitle, CType(daoBaseClass, DAOBase), helpBillRecord)
            m_daoBaseClass = daoBaseClass

            ' An empty notice is replaced by a single space, so the rich-text export always gets
            ' some text.
            m_noticeText = If(noticeText = String.Empty, " ", noticeText)
        End Sub


        ''' <summary>
        ''' Builds each page section in order: header, page numbering, the address block, the notice
        ''' text under the report caption, and finally the page overlay.
        ''' </summary>
        Protected Overrides Sub ExportToReportObject_DoExport_AddData(schAddress As Schema.Address, drAddress As System.Data.DataRow, pageCount As Integer, dtOverlay As System.Data.DataTable)
            MyBase.ExportToPDF_AddHeader(m_docSectionPDF)
            MyBase.ExportToPDF_AddPageNumbering(m_docSectionPDF)

            MyBase.ExportToReportObject_DoExport_AddData_FirstSection(schAddress, drAddress)

            Dim expText As New RichTextExportObject(m_noticeText, m_reportCaption)
            expText.DoPDFExport(Me, m_docSectionPDF, False)

            MyBase.ExportToReportObject_DoExport_AddPageOverlay(pageCount, dtOverlay)
        End Sub
    End Class


#End Region

#End Region

End Class
End Namespace
