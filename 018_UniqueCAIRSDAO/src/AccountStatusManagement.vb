' Manages dated status change requests, each stored as a row under a billing account; applying a
' request sets its applied date and may trigger account-level actions. An insert is refused when
' billing already covers its date, and a request dated today or earlier is applied at once; the
' UPDATE.AccountStatus action applies all due pending requests in bulk. Both paths go through
' UpdateAccountStatus_SingleAccount, which checks the request against the account's already
' applied changes and runs side effects only on a real status change. Side effects are a
' configured work order and, unless configuration overrides them, default actions such as closing,
' which cuts billing assignments and equipment/service items off at the requested day.
Option Strict On

Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO
Public Class AccountStatusManagement : Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Rows list the newest request first, then the newest applied date. ParentGuidFieldName ties
    ''' each row to its billing account.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim returnValue As New DAOBase.DAOBaseHelper(New Common.Actions.AccountStatusManagement, "Account Status Management")
        Dim schema As New Common.Schema.AccountStatusManagement()

        returnValue.PrimarySortField = schema.Fn(Common.Schema.AccountStatusManagement.Fields.date_requested) & " DESC"
        returnValue.SecondarySortField = schema.Fn(Common.Schema.AccountStatusManagement.Fields.date_applied) & " DESC"
        returnValue.SourceSchema = schema
        returnValue.ParentGuidFieldName = schema.Fn(Common.Schema.AccountStatusManagement.Fields.BillingAccountGUID)

        returnValue.Displays.InsertUpdate = "AccountStatusManagement.InsertUpdate"
        returnValue.Displays.List = "AccountStatusManagement.List"
        Return returnValue
    End Function

    ''' <summary>
    ''' The three custom keys are handled here and return early; any other key goes to the base
    ''' class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "AccountStatusManagement.UPDATE.AccountStatus"
                UpdateAccountStatus(p_modelState)
                Return

            Case "AccountStatusManagement.SELECT.IsChangeApplied"
                Is_Change_Applied(p_modelState)
                Return

            Case "AccountStatusManagement.SELECT.AccountCurrentStatus"
                DoSelectAccountCurrentSattus(p_modelState)
                Return

        End Select
        MyBase.ManageCustomActionKey(p_modelState)
    End Sub

    ''' <summary>
    ''' Reads the single new row from the first table of the DataSet stored in the model state, so
    ''' the model must carry that shape.
    ''' </summary>
    Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
        Dim schema As New Common.Schema.AccountStatusManagement()
        Dim ds As DataSet = DirectCast(p_modelState.HashTable.Item("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables.Item(0)
        Dim dr As DataRow = dt.Rows(0)
        Dim isChangeApplied As Boolean = False

        Dim billingAcctGuid As Guid = Utilities.GuidHelper.ObjectToGuid(dr(schema.Fn(Common.Schema.AccountStatusManagement.Fields.BillingAccountGUID)))
        Dim fieldDateRequested As Date = CType(dr(schema.Fn(Common.Schema.AccountStatusManagement.Fields.date_requested)), Date)
        Dim lastAcctBillDate = GetLastAccountBillDate(billingAcctGuid)
        ' A request on or before the last bill-to date is rejected before anything is written.
        ' With billing through the 15th, a request for the 15th fails and one for the 16th passes.
        ' An account with no billed history has no limit.
        If lastAcctBillDate.HasValue AndAlso lastAcctBillDate >= fieldDateRequested Then
            Throw New DataException("Could not save account status change for time periods previous to last billed date. If status must be changed, billing for account must be rolled back.")
        End If
        MyBase.DoInsert(p_modelState)

        ' The requested date is read again after the base insert, which works on the same row, so
        ' whatever is stored there decides whether the change applies now.
        Dim updatedFieldDateRequested = CType(dr(schema.Fn(Common.Schema.AccountStatusManagement.Fields.date_requested)), Date)
        ' Together these checks flag any request dated today or earlier. A future request stays
        ' pending until the bulk update picks it up once its date arrives.
        If updatedFieldDateRequested.Date <= Now.Date Then
            isChangeApplied = True
        End If

        If Date.Compare(updatedFieldDateRequested.Date, Now.Date) < 0 Then
            isChangeApplied = True
        End If

        If isChangeApplied Then
            ' The row is copied into a DTO so it takes the same path as bulk updates.
            Dim acctStatusInfo = Unique.CoreBase.DTO.Transfer.From.DataRow(Of Table.AccountStatusManagement.DTOBasic)(dr)
            UpdateAccountStatus_SingleAccount(acctStatusInfo)
        End If
    End Sub
    ''' <summary>
    ''' Reports IsApplied as False only when the row exists and has no applied date; a missing row
    ''' is reported as applied.
    ''' </summary>
    Private Sub Is_Change_Applied(p_modelState As Utilities.ModelState)
        Dim changeGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim schema As New Common.Schema.AccountStatusManagement()
        Dim searchItem As New Utilities.Search.SearchItem(schema.Fn(Common.Schema.AccountStatusManagement.Fields.guid), Utilities.Search.Operative.Equal, changeGUID)
        Dim dt As DataTable = DoSelectWithoutDisplay(schema.TableName, searchItem)
        Dim dateApplied As String = schema.Fn(Common.Schema.AccountStatusManagement.Fields.date_applied)

        If dt.Rows.Count > 0 Then
            If dt.Rows.Item(0).Item(dateApplied) Is DBNull.Value Then
                p_modelState.HashTable.Item("IsApplied") = False
            Else
                p_modelState.HashTable.Item("IsApplied") = True
            End If
        Else
            p_modelState.HashTable.Item("IsApplied") = True
        End If
    End Sub
    Private Sub UpdateAccountStatus(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim schema As New Table.AccountStatusManagement.SchemaName()
        ' Selects due requests, meaning those requested on or before the current time, filtered on
        ' an empty applied date. They are sorted by requested date so that one account's rows for
        ' a day can sit next to each other.
        Dim queryArgs = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
        queryArgs.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(schema.FnDateRequested))
        queryArgs.SearchGroup.Items.Add(Unique.Utilities.Search.Item.NewIsNullSearch(schema.FnDateApplied, True))
        queryArgs.SearchGroup.Items.Add(New Unique.Utilities.Search.Item(schema.FnDateRequested, "<=", Now, DbType.Date))
        Dim dtoList = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.AccountStatusManagement.DTOBasic).List(queryArgs)

        ' The progress total is twice the list size because both passes below advance the counter
        ' once per record.
        Using serviceLogHelper As New Common.Helpers.DAOCore.Log.ServiceLogHelper(p_modelState, dtoList.Count * 2)
            serviceLogHelper.UpdateMessage("Step 1 of 2. Removing earlier account status changes for the same day.")
            Dim lastDTO As Table.AccountStatusManagement.DTOBasic = Nothing
            Dim deletedDtoGuids As New HashSet(Of Guid)

            'remove earlier account status changes for the same day. (prep for duplicate removal loop)
            For Each thisDTO In dtoList
                serviceLogHelper.IncrementRecordNumber(False)
                Dim isDuplicate As Boolean

                ' Each record is compared only with the one just before it in sort order. When
                ' both belong to the same account on the same calendar day, the earlier one is
                ' deleted so the later change wins. For example, requests at 9:00 and 15:00 for
                ' one account on one day leave only the 15:00 request.
                If lastDTO IsNot Nothing Then
                    isDuplicate = (lastDTO.BillingAccountGUID = thisDTO.BillingAccountGUID)
                    isDuplicate = isDuplicate AndAlso (Date.Compare(lastDTO.DateRequested.Date, thisDTO.DateRequested.Date) = 0)

                    If isDuplicate Then
                        CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery(Of Table.AccountStatusManagement.DTOBasic).Delete(lastDTO)
                        ' Deleted GUIDs are remembered because the list still holds those records
                        ' for the second pass.
                        deletedDtoGuids.Add(lastDTO.GUID)
                    End If
                End If

                lastDTO = thisDTO
            Next

            'process updates ignoring updates previously marked as deleted.
            serviceLogHelper.UpdateMessage("Step 2 of 2. Processing update account status.")
            For Each thisDTO In dtoList
                serviceLogHelper.IncrementRecordNumber(False)
                If deletedDtoGuids.Contains(thisDTO.GUID) Then
                    'skip this update item as the update has already been marked for deletion
                Else
                    ' A request blocked by billing only gets a note rather than an exception, so
                    ' the loop goes on to the remaining requests.
                    UpdateAccountStatus_SingleAccount(thisDTO)
                End If
            Next
        End Using
    End Sub
    ''' <summary>
    ''' Applies one request. It refuses the request if billing already covers its date; otherwise it
    ''' marks the request applied on its requested day, reconciles it with the account's applied
    ''' history, runs actions only on a real status change, and saves it.
    ''' </summary>
    Private Sub UpdateAccountStatus_SingleAccount(ByVal statusDTO As Table.AccountStatusManagement.DTOBasic)
        Dim lastAcctBillDate = GetLastAccountBillDate(statusDTO.BillingAccountGUID)
        Dim statusDateForSave As Date
        Dim newStatus As Table.BillingAccount.Status
        Dim newStatusDateExistsOnLaterTime As Boolean = False
        Dim backdateStatus As Table.BillingAccount.Status

        ' A blocked request gets a timestamped note and an error log entry and is saved with that
        ' note, without its applied date being set here.
        If lastAcctBillDate.HasValue AndAlso lastAcctBillDate.Value >= statusDTO.DateRequested.Date Then
            Dim acctInfo = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.BillingAccount.DTOBasic).Single(statusDTO.BillingAccountGUID)
            statusDTO.Note = String.Format("{0} - Unable to update account status for account, {1}.", Date.Now.ToString, acctInfo.AccountNumber)
            CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery(Of Table.AccountStatusManagement.DTOBasic).Update(statusDTO)
            Framework.Logging.StandardActions.LogServiceMessage(statusDTO.Note, "Update Account Status", Diagnostics.EventLogEntryType.Error, "cairs.net", , statusDTO.Note)
            Exit Sub
        End If

        statusDateForSave = statusDTO.DateRequested.Date

        ' The applied date is the requested calendar day with the time removed, so the comparisons
        ' below work per day.
        statusDTO.DateApplied = statusDateForSave
        newStatus = CType(statusDTO.Status, Table.BillingAccount.Status)

        Dim schema As New Table.AccountStatusManagement.SchemaName()
        Dim queryArgs = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
        queryArgs.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(schema.FnDateApplied))
        ' Loads the account's applied changes, oldest applied first, so the last earlier record
        ' seen in the loop gives the status in force just before this request.
        queryArgs.SearchGroup.Items.Add(New Unique.Utilities.Search.SearchItem(schema.FnBillingAccountGUID, Unique.Utilities.Search.Operative.Equal, statusDTO.BillingAccountGUID))
        queryArgs.SearchGroup.Items.Add(Utilities.Search.Item.NewIsNullSearch(schema.FnDateApplied, False))

        Dim existingChangeRecords = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.AccountStatusManagement.DTOBasic).List(queryArgs)
        backdateStatus = Table.BillingAccount.Status.Initalize

        For Each existingDTO In existingChangeRecords
            ' On the same day, a matching status makes this request redundant, so the request is
            ' deleted and nothing more is saved. A different status replaces the existing same-day
            ' record, so the last change made on a day is the one kept.
            If Date.Compare(existingDTO.DateApplied.Value, statusDateForSave) = 0 Then
                If existingDTO.Status = statusDTO.Status Then
                    'If this is not a back dated update, and a record for this status already exists for this date.
                    'we can delete this zero length pending item.
                    CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery(Of Table.AccountStatusManagement.DTOBasic).Delete(statusDTO)
                    Exit Sub
                Else
                    CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery(Of Table.AccountStatusManagement.DTOBasic).Delete(existingDTO)
                    'Delete any item applied or pending change date and status changes for this date. This last status change on that day
                    'rules.
                End If
            ElseIf Date.Compare(existingDTO.DateApplied.Value, statusDateForSave) > 0 Then
                newStatusDateExistsOnLaterTime = True
            Else
                ' Earlier records overwrite backdateStatus in ascending order, leaving the status
                ' of the latest one before this day. With no earlier record it stays Initalize.
                backdateStatus = CType(existingDTO.Status, Table.BillingAccount.Status)
            End If
        Next

        ' Actions run only when the status differs from the one in force before and nothing later
        ' has been applied. For example, if Closed was applied earlier and a new Closed request
        ' arrives, no action runs, but the request is still saved as applied.
        If backdateStatus <> newStatus AndAlso Not newStatusDateExistsOnLaterTime Then
            UpdateAccountStatus_SingleAccount_PerformAction(statusDTO)
        End If

        ' Saved after the actions so that changes they make to the DTO are stored too, such as a
        ' Deleted status reset to Initalize.
        CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery(Of Table.AccountStatusManagement.DTOBasic).Update(statusDTO)
    End Sub
    ''' <summary>
    ''' Looks up configuration for the account type and the requested status. If a match is found it
    ''' may create a work order, and its OverrideDefaultActions flag suppresses the default actions
    ''' below.
    ''' </summary>
    Private Sub UpdateAccountStatus_SingleAccount_PerformAction(ByVal statusDTO As Table.AccountStatusManagement.DTOBasic)
        Dim acctTypeConfig = TryGetAccountTypeConfig(statusDTO)
        Dim overrideDefaultActions As Boolean = False

        If acctTypeConfig IsNot Nothing Then
            overrideDefaultActions = acctTypeConfig.OverrideDefaultActions
            UpdateAccountStatus__GenerateWorkOrder(statusDTO.BillingAccountGUID, acctTypeConfig)
        End If

        If overrideDefaultActions Then
            Exit Sub
        End If

        ' Initalize and MoveOut have no default action. Closed ends billing and
        ' equipment/services. Deleted only changes the status value, which the caller then saves.
        Select Case CType(statusDTO.Status, Table.BillingAccount.Status)
            Case Table.BillingAccount.Status.Initalize
            Case Table.BillingAccount.Status.MoveOut

            Case Table.BillingAccount.Status.Closed
                UpdateAccountStatus_SingleAccount_CloseAccount(statusDTO)

            Case Table.BillingAccount.Status.Deleted
                statusDTO.Status = CByte(Table.BillingAccount.Status.Initalize)

        End Select
    End Sub

    ''' <summary>
    ''' Matches on the account's type and the requested status. When several rows match, the first
    ''' one returned is used, and the query sets no ordering.
    ''' </summary>
    Private Function TryGetAccountTypeConfig(ByVal statusDTO As Table.AccountStatusManagement.DTOBasic) As Table.AccountStatusConfiguration.DTOBasic
        Dim billingAcctInfo = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.BillingAccount.DTOBasic).Single(statusDTO.BillingAccountGUID)

        Dim queryArgs = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists
        queryArgs.SearchGroup.Items.Add(New Utilities.Search.Item("Account_Type", "=", billingAcctInfo.AccountType, DbType.Byte))
        queryArgs.SearchGroup.Items.Add(New Utilities.Search.Item("Account_Status", "=", statusDTO.Status, DbType.Byte))
        Dim dtoList = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.AccountStatusConfiguration.DTOBasic).List(queryArgs)

        If dtoList.Count = 0 Then
            Return Nothing
        Else
            Return dtoList.First
        End If
    End Function

    ''' <summary>
    ''' Takes the single newest bill-to date from the account's billed history. Nothing means the
    ''' account was never billed, and callers treat that as no restriction.
    ''' </summary>
    Private Function GetLastAccountBillDate(ByVal thisAccountGuid As Guid) As Date?
        Dim schema As New Common.Schema.BilledHistory
        Dim searchItem As New Utilities.Search.SearchItem(schema.Fn(Common.Schema.BilledHistory.Fields.BillingAccountGUID), Utilities.Search.Operative.Equal, thisAccountGuid)
        Dim dt As DataTable = DoSelectWithoutDisplay(schema.TableName, searchItem, , "ORDER BY " & schema.Fn(Common.Schema.BilledHistory.Fields.Bill_To_Date) & " DESC", 1)
        If dt.Rows.Count > 0 Then
            Return CDate(dt.Rows(0).Item(schema.Fn(Common.Schema.BilledHistory.Fields.Bill_To_Date)))
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Creates a work order only when the configuration names a workflow and the account has a
    ''' subscriber in the consolidated account view; if either is missing, it returns without one.
    ''' </summary>
    Private Sub UpdateAccountStatus__GenerateWorkOrder(acctGuid As Guid, configDTO As Table.AccountStatusConfiguration.DTOBasic)
        Dim woSchema As New Common.Schema.WorkOrderMain
        Dim modelOrder As New Unique.Utilities.ModelState(String.Empty)
        If configDTO.WorkFlowGUID Is Nothing OrElse configDTO.WorkFlowGUID = Guid.Empty Then
            Exit Sub
        End If

        Dim acctInfo = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Unique.DTO.View.AccountConsolidatedList.DTOBasic).TrySingle(acctGuid)
        If acctInfo Is Nothing Then
            Exit Sub
        End If

        Dim subscriberId As Guid = acctInfo.SubscriberGUID.GetValueOrDefault()
        If subscriberId = Guid.Empty Then
            Exit Sub
        End If

        Dim subscriberInfo = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.SubscriberMain.DTOBasic).Single(subscriberId)

        ' Site, organization and subscriber come from the subscriber record, while account,
        ' description and workflow come from the arguments. Blank values are left out of the
        ' model.
        UpdateAccountStatus__GenerateWorkOrder_AddModelItem(modelOrder, woSchema.Fn(Common.Schema.WorkOrderMain.Fields.SiteGUID), subscriberInfo.SiteGUID)
        UpdateAccountStatus__GenerateWorkOrder_AddModelItem(modelOrder, woSchema.Fn(Common.Schema.WorkOrderMain.Fields.SubscriberGUID), subscriberInfo.GUID)
        UpdateAccountStatus__GenerateWorkOrder_AddModelItem(modelOrder, woSchema.Fn(Common.Schema.WorkOrderMain.Fields.OrganizationGUID), subscriberInfo.OrganizationGUID)
        UpdateAccountStatus__GenerateWorkOrder_AddModelItem(modelOrder, woSchema.Fn(Common.Schema.WorkOrderMain.Fields.AccountGUID), acctGuid)
        UpdateAccountStatus__GenerateWorkOrder_AddModelItem(modelOrder, woSchema.Fn(Common.Schema.WorkOrderMain.Fields.description), configDTO.WorkOrderDescription)
        UpdateAccountStatus__GenerateWorkOrder_AddModelItem(modelOrder, woSchema.Fn(Common.Schema.WorkOrderMain.Fields.WorkFlowGUID), configDTO.WorkFlowGUID)

        ' The work order DAO builds the order from this model, using this object's user
        ' privileges.
        Dim dao As New WorkOrderMain()
        dao.CreateWorkOrderFromModel(modelOrder, m_UserPrivs, woSchema)
    End Sub

    ''' <summary>
    ''' Leaves the key unset for DBNull, Nothing or a value whose text is empty, so the work order
    ''' treats those fields as absent.
    ''' </summary>
    Private Sub UpdateAccountStatus__GenerateWorkOrder_AddModelItem(modelOrder As Utilities.ModelState, keyInModel As String, objData As Object)
        If objData Is DBNull.Value OrElse objData Is Nothing OrElse objData.ToString = String.Empty Then
            'resting to null or empty string (null)
        Else
            modelOrder.HashTable(keyInModel) = objData
        End If
    End Sub

    ''' <summary>
    ''' Nullable GUID overload: a missing value leaves the key unset, and otherwise the plain Guid
    ''' is stored.
    ''' </summary>
    Private Sub UpdateAccountStatus__GenerateWorkOrder_AddModelItem(modelOrder As Utilities.ModelState, keyInModel As String, objData As Guid?)
        If Not objData.HasValue Then
            Exit Sub
        End If

        modelOrder.HashTable(keyInModel) = objData.Value
    End Sub


    ''' <summary>
    ''' Closing first ends the account's billed assignments, then the equipment/services reached
    ''' through its subscriber, then those linked to the account directly.
    ''' </summary>
    Private Sub UpdateAccountStatus_SingleAccount_CloseAccount(ByVal statusDTO As Table.AccountStatusManagement.DTOBasic)
        UpdateAccountStatus__CloseAccount_BilledAssignmentAccounts(statusDTO)
        UpdateAccountStatus__CloseAccount_SubscriberEquipmentAndServices(statusDTO)
        UpdateAccountStatus__CloseAccount_AccountEquipmentAndServices(statusDTO)
    End Sub

    ''' <summary>
    ''' Cuts every billed assignment of the account off at the requested day.
    ''' </summary>
    Private Sub UpdateAccountStatus__CloseAccount_BilledAssignmentAccounts(ByVal statusDTO As Table.AccountStatusManagement.DTOBasic)
        Dim backDateStartDate As Date = statusDTO.DateRequested.Date
        Dim schema As New Common.Schema.BilledAssignmentAccounts
        Dim searchItem As New Utilities.Search.SearchItem(schema.Fn(Common.Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID), Utilities.Search.Operative.Equal, statusDTO.BillingAccountGUID)
        Dim dt As DataTable = DoSelectWithoutDisplay(schema.TableName, searchItem)
        Dim endOrdinal As Integer = dt.Columns.Item(schema.Fn(Common.Schema.BilledAssignmentAccounts.Fields.Billing_End_Date)).Ordinal
        Dim startOrdinal As Integer = dt.Columns.Item(schema.Fn(Common.Schema.BilledAssignmentAccounts.Fields.Billing_Start_Date)).Ordinal
        Dim thisEndDate As Date
        Dim thisStartDate As Date
        Dim spanChanged As Boolean = False

        For Each dr As DataRow In dt.Rows
            spanChanged = False
            ' An open end, or an end after the requested day, is moved to that day, and a row
            ' whose start then falls after its end is deleted. If the 5th is requested, a span
            ' from the 1st with no end now ends on the 5th, and a span starting on the 10th is
            ' removed.
            If dr.IsNull(endOrdinal) Then
                spanChanged = True
            Else
                thisEndDate = CDate(dr.Item(endOrdinal))
                If thisEndDate > backDateStartDate Then
                    spanChanged = True
                End If
            End If

            If spanChanged Then
                dr.Item(endOrdinal) = backDateStartDate
                thisEndDate = backDateStartDate
            End If
            thisStartDate = CDate(dr.Item(startOrdinal))
            If thisStartDate > thisEndDate Then
                dr.Delete()
            End If
        Next
        ' Only modified and deleted rows are sent back, and nothing is written if no row changed.
        Dim dtChanges As DataTable = dt.GetChanges()
        If Utilities.ADOMod.IsDataTableWithRows(dtChanges) Then
            DoUpdateWithoutDisplay(dtChanges)
        End If
    End Sub

    ''' <summary>
    ''' Finds the billed assignment linked to the account itself. If there is none, a null id
    ''' reaches the shared routine, which then does nothing.
    ''' </summary>
    Private Sub UpdateAccountStatus__CloseAccount_AccountEquipmentAndServices(statusDTO As Table.AccountStatusManagement.DTOBasic)
        Dim assoc = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.BilledAssignmentBACAssoc.DTOBasic).TrySingle(statusDTO.BillingAccountGUID, Table.BilledAssignmentBACAssoc.SchemaDef.FdBillingAccountGUID)
        UpdateAccountStatus__CloseAccount__EquipmentAndServices(statusDTO, assoc?.BilledAssignmentGUID)
    End Sub

    ''' <summary>
    ''' Follows the account to its subscriber and then to the subscriber's billed assignment. It
    ''' stops when the account has no subscriber link.
    ''' </summary>
    Private Sub UpdateAccountStatus__CloseAccount_SubscriberEquipmentAndServices(statusDTO As Table.AccountStatusManagement.DTOBasic)
        Dim acctSubAssocInfo = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.BillingAccountSubscriberAssoc.DTOBasic).TrySingle(statusDTO.BillingAccountGUID, Table.BillingAccountSubscriberAssoc.SchemaDef.FdBillingAccountGUID)
        Dim subscriberId As Guid = (acctSubAssocInfo?.SubscriberGUID).GetValueOrDefault()
        If subscriberId = Guid.Empty Then
            Exit Sub
        End If
        Dim billSubAssocInfo = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of Table.BilledAssignSubscriberAssoc.DTOBasic).TrySingle(subscriberId, Table.BilledAssignSubscriberAssoc.SchemaDef.FdSubscriberGUID)

        UpdateAccountStatus__CloseAccount__EquipmentAndServices(statusDTO, billSubAssocInfo?.BilledAssignmentGUID)
    End Sub

    ''' <summary>
    ''' Applies the same cut-off rule used for billed assignments, with delete date as the end and
    ''' install date as the start, to the items selected by the given id.
    ''' </summary>
    Private Sub UpdateAccountStatus__CloseAccount__EquipmentAndServices(statusDTO As Table.AccountStatusManagement.DTOBasic, thisBASGuid As Guid?)
        ' A missing or empty id leaves nothing to close.
        If thisBASGuid.GetValueOrDefault = Guid.Empty Then Exit Sub

        Dim backDateStartDate As Date = statusDTO.DateRequested.Date
        Dim schema As New Common.Schema.EquipmentServiceAssignedItem
        Dim searchItem As New Utilities.Search.SearchItem(schema.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.GUID), Utilities.Search.Operative.Equal, thisBASGuid.Value)
        Dim dt As DataTable = DoSelectWithoutDisplay(schema.TableName, searchItem)
        Dim endOrdinal As Integer = dt.Columns.Item(schema.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Delete_Date)).Ordinal
        Dim startOrdinal As Integer = dt.Columns.Item(schema.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.Install_Date)).Ordinal
        Dim thisEndDate, thisStartDate As Date
        Dim spanChanged As Boolean = False

        For Each dr As DataRow In dt.Rows
            spanChanged = False
            If dr.IsNull(endOrdinal) Then
                spanChanged = True
            Else
                thisEndDate = CDate(dr.Item(endOrdinal))
                If thisEndDate > backDateStartDate Then
                    spanChanged = True
                End If
            End If

            If spanChanged Then
                thisEndDate = backDateStartDate
                dr.Item(endOrdinal) = thisEndDate
            End If
            thisStartDate = CDate(dr.Item(startOrdinal))
            If thisStartDate > thisEndDate Then
                dr.Delete()
            End If
        Next

        Dim dtChanges As DataTable = dt.GetChanges()
        If Utilities.ADOMod.IsDataTableWithRows(dtChanges) Then
            DoUpdateWithoutDisplay(dtChanges)
        End If
    End Sub

    ''' <summary>
    ''' Returns the effective date from the current-status view for the account GUID in the model,
    ''' stored as FromDate, or Nothing when the view has no row for it.
    ''' </summary>
    Private Sub DoSelectAccountCurrentSattus(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim billingAccountGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable.Item("GUID"))
        Dim schema As New Common.Schema.View.BillingAccountCurrentStatus()
        Dim billingAcctGuid As String = schema.Fn(Common.Schema.View.BillingAccountCurrentStatus.Fields.GUID)
        Dim dateRequested As String = schema.Fn(Common.Schema.View.BillingAccountCurrentStatus.Fields.Effective_Date)
        Dim acctStatusSI As New Utilities.Search.SearchItem(billingAcctGuid, Utilities.Search.Operative.Equal, billingAccountGUID)
        Dim dt As DataTable = DoSelectWithoutDisplay(schema.ViewName, acctStatusSI)

        If dt.Rows.Count > 0 Then
            p_modelState.HashTable.Add("FromDate", dt.Rows.Item(0).Item(dateRequested))
        Else
            p_modelState.HashTable.Add("FromDate", Nothing)
        End If
    End Sub

End Class
