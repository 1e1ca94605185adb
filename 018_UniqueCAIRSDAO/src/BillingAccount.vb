' Reads and maintains billing account records on top of DAOBase, with many account-specific list,
' lookup and repair actions. The constructor passes the base a settings helper that names the
' schema, sort field and displays. ManageCustomActionKey sends each custom action key to a private
' handler. Each handler reads its inputs from the ModelState hashtable and writes its results back
' there, mostly under "DataSet", "DataTable" or "ReturnMessage". Many handlers hand the work to
' the base DoList or DoSummaryList with a display key. Others build SQL with DAOCommandBuilder and
' run it through DAOHelper.DB, while the DoSelect, DoInsert and DoDelete overrides add
' account-specific steps around the base calls.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.Utilities
Imports Unique.CORE
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreDB
Imports Unique.CoreBase.Binding.ADONet.Properties

''' <summary>
''' Handlers share no instance state except m_settings, which ListOrdersOrTroublesForAccount
''' changes. Callers pass inputs under fixed hashtable keys such as "GUID", "BACGUID" or the schema
''' field names, and must read results back from the same ModelState after the call.
''' </summary>
Public Class BillingAccount
    Inherits DAOBase

#Region "DAO Implementation"
    ''' <summary>
    ''' GetSettings is Shared because Visual Basic allows no instance members to be used before
    ''' MyBase.New, so the settings must exist before the base constructor runs.
    ''' </summary>
    Sub New()
        MyBase.New(GetSettings)
    End Sub

    ''' <summary>
    ''' Builds the configuration the base class uses for every standard action. It is called once
    ''' per new instance, so each BillingAccount object gets its own helper.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBase.DAOBaseHelper
        ' The Actions object supplies the action keys, and "Billing Account" is the caption passed
        ' to the helper.
        Dim helper As New DAOBase.DAOBaseHelper(New Common.Actions.BillingAccount, "Billing Account")

        ' Set the schema
        helper.SourceSchema = New Common.Schema.BillingAccount

        ' Set sorting
        helper.PrimarySortField = Schema.BillingAccount.Fields.Account_Number.ToString

        ' Set cross reference for works done in the billing setion
        helper.BilledAssignmentAssocSchema = New Common.Schema.BilledAssignmentBACAssoc

        ' Get the primary field name
        helper.BilledAssignmentPrimaryNameField = Schema.BillingAccount.Fields.Account_Number.ToString

        ' Finally, set the component name
        helper.ComponentName = Schema.BillingAccount.Fields.Account_Number.ToString

        ' Set the insert/update display
        helper.Displays.InsertUpdate = "BillingAccount.InsertUpdate"
        ' Standard insert/update and list requests use these two display keys unless a request
        ' carries an alternate key (see DoInsert).
        helper.Displays.List = "BillingAccount.List"

        ' for Fiscal Year assignment
        helper.Displays.LstAllowedEditDisplay.Add("FiscalYearAccountEditList.List")
        helper.Displays.LstAllowedEditDisplay.Add("NoFiscalYearAccountList.List")

        ' The helper is returned fully populated; none of its values are set again later except
        ' ParentGuidFieldName, which ListOrdersOrTroublesForAccount assigns on m_settings.
        Return helper

    End Function

    '
    ' Summary:
    '     Manages custom action keys. Implemented by a derived class when it needs
    '     to add logic for a custom action key. The derived class implementation should
    '     do those custom actions and if none of them match the given action key, it
    '     must call MyBase.ManageCustomActionKey.
    '
    ' Parameters:
    '   p_modelState:
    '     ModelState used for the action
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        ' Each key must match one Case string exactly as written. Several keys share a handler,
        ' with a flag or display key choosing its behaviour.
        Select Case p_modelState.ActionKey
            Case "BillingAccount.LIST.GetOneTimeEquipmentChargesByExtAndDate"
                ' selecting billing history for the selected external equipment
                Do_GetOneTimeEquipmentChargesByExtAndDate(p_modelState)

            Case "BillingAccount.LIST.GetRecurringEquipmentChargesByExtAndDate"
                'selecting billing history for the selected external equipment
                Do_GetRecurringEquipmentChargesByExtAndDate(p_modelState)

            Case "BillingAccount.UPDATE.UpdateAddress"
                update_Address(p_modelState)

            Case "BillingAccount.LIST.GetAvailableAcctsForSubs"
                ListAvailableSubAccts(p_modelState)

            Case "BillingAccount.LIST.GetSubscriberForAccount"
                Do_GetSubscriberGUIDForAccountNumber(p_modelState)

            Case "BillingAccount.LIST.GetAccountNumberForSubscriber"
                Do_GetAccountNumberForSubscriber(p_modelState)

            Case "BillingAccount.LIST.TCOorSubscriberAccounts"
                ListTCOorSubscriberAccounts(p_modelState)

            Case "BillingAccount.LIST.OfficialAccountByConfiguredItemNumber"
                ListOfficialAccountByConfiguredItemNumber(p_modelState)

            Case "BillingAccount.LIST.ACCOUNTBYDIRNUMBER"
                ListAcctByDirNumber(p_modelState)

            Case "BillingAccount.LIST.ListAccountByDirNumberSummary"
                DoListAccountByDirNumSummary(p_modelState)

            Case "BillingAccount.LIST.GetOrgDropDownTableWithAccountGuid"
                Do_GetOrgTableWithAccountGUID(p_modelState)

            Case "BillingAccount.LIST.OverdueStatus"
                DoListByOverdueStatus(p_modelState)

            Case "BillingAccount.LIST.OverdueStatus.Summary"
                DoListByOverdueStatusSummary(p_modelState)

            Case "BillingAccount.LIST.Building"
                DoListByBuilding(p_modelState)

            Case "BillingAccount.LIST.Building.Summary"
                DoListByBuildingSummary(p_modelState)

            Case "BillingAccount.LIST.PendingStatusChange"
                DoListPendingStatusChange(p_modelState)

            Case "BillingAccount.LIST.ByBadPayment"
                DoListByBadPayment(p_modelState)

            Case "BillingAccount.LIST.UnofficialBillingSummary"
                DoListUnofficialBillSummary(p_modelState)

            Case "BillingAccount.LIST.GetBillingPeriodsFromBillingPeriodGuid"
                GetBillingPeriodDates(p_modelState)

            Case "BillingAccount.LIST.GetCreationDateOfTheAccount"
                GetCreationDate(p_modelState)

            Case "BillingAccount.UPDATE.BillingEndDate"
                UpdateBillingEndDate(p_modelState)

            Case "BillingAccount.LIST.LastBilledHistoryByAccountGUID"
                DoListLastBilledHistoryByAccountGUID(p_modelState)

            Case "BillingAccount.LIST.BillTotalSummary"
                Do_BillTotalSummary(p_modelState)

            Case "BillingAccount.LIST.OrdersForAccount"
                ' False filters the work order list to orders only; the TroublesForAccount key
                ' below passes True to get trouble tickets instead.
                ListOrdersOrTroublesForAccount(p_modelState, False)

            Case "BillingAccount.LIST.TroublesForAccount"
                ListOrdersOrTroublesForAccount(p_modelState, True)

            Case "BillingAccount.LIST.TCOSubscribersForAccount"
                ListOfficialSubscribersForAccount(p_modelState)

            Case "BillingAccount.LIST.TasksForAccount"
                ListTasksForAccount(p_modelState)

            Case "BillingAccount.LIST.Details"
                ListDetails(p_modelState)

            Case "BillingAccount.LIST.Notes"
                ListNotes(p_modelState)

            Case "BillingAccount.LIST.ByFundedProgram"
                DoListByFundedProgram(p_modelState)

            Case "BillingAccount.LIST.ByFiscalYear"
                DoListByFiscalYear(p_modelState)

            Case "BillingAccount.LIST.UnassignedToFiscalYear"
                DoListUnassignedToFiscalYear(p_modelState)

            Case "BillingAccount.UPDATE.CreateAssociatedDynamicRecords"
                UpdateCreateAssociatedDynamicRecords(p_modelState)

            Case Else

                ' Any key not handled here goes to the base so the standard actions still work;
                ' dropping this call would make those keys do nothing.
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoListUnassignedToFiscalYear(ByVal p_modelState As Utilities.ModelState)
        ' Lists accounts through the display key that Displays.LstAllowedEditDisplay also
        ' registers, passing True as the third argument.
        Me.DoList(p_modelState, New Common.Display.Keys.NoFiscalYearAccountList.DisplayList, True)
    End Sub

    Private Sub DoListByFiscalYear(ByVal p_modelState As Utilities.ModelState)
        ' Same pattern as the unassigned list, but with the fiscal-year edit display; both strings
        ' must stay in step with the ones added in GetSettings.
        Me.DoList(p_modelState,
                      New Common.Display.Keys.FiscalYearAccountEditList.DisplayList,
                      True)
    End Sub

#End Region

    Private Sub DoListByFundedProgram(ByVal p_modelState As Utilities.ModelState)
        ' Lists accounts through the funded program display key class; no extra search or sort is
        ' added here.
        Me.DoList(p_modelState,
                      New Common.Display.Keys.BillingAccountByFundedProgram.DisplayList,
                      True)
    End Sub

    Private Sub ListDetails(ByVal ms As Utilities.ModelState)
        ' Uses the string display key overload with no search group and no ORDER BY text.
        MyBase.DoList(ms, "BillingAccount.List.Details", Nothing, Nothing)
    End Sub

    Private Sub ListTasksForAccount(ByVal p_modelState As Utilities.ModelState)
        ' Lists general tasks through their by-account display key, so any filtering comes from
        ' that display and the incoming ModelState.
        Me.DoList(p_modelState,
                      New Common.Display.Keys.GeneralTask.DisplayListByAccount,
                      True)
    End Sub

    ''' <summary>
    ''' Orders and trouble tickets share one view; isForTroubles selects which kind comes back by
    ''' adding an IsTroubleTicket filter to the display's search group.
    ''' </summary>
    Private Sub ListOrdersOrTroublesForAccount(ByVal p_modelState As Utilities.ModelState, ByVal isForTroubles As Boolean)
        'Here we change to display list instead of using the default schema view
        'to avoid tracking changes in view since we're using the fields of the view
        Dim displayList As New Common.Display.Keys.WorkOrderReport.DisplayList
        'it is depending on the WorkOrderListView
        m_settings.ParentGuidFieldName = displayList.SchemaRef.Fn(Common.Schema.View.WorkOrderListView.Fields.AccountGUID, False)

        'Note:The p_modelstate is from display so it automatically filtered tasks/orders/trouble 
        'based on client code and the guid of the billing account
        'So we should not change the guid that it contains
        'And so we should create search group for the isForTroubles
        Dim searchGroup As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)

        ' The client code filter is kept only when the helper returns a group; when it returns
        ' Nothing, the search holds just the trouble ticket item.
        Dim clientCodeSearchGroup = DoList_GetClientCodeSearchGroup(p_modelState)
        If (Not clientCodeSearchGroup Is Nothing) Then
            searchGroup.AddGroupToSearch(clientCodeSearchGroup)
        End If

        ' The item compares IsTroubleTicket with the Boolean flag, so False returns rows whose
        ' flag is false (orders) and True returns trouble tickets.
        Dim isForTroubleField = displayList.SchemaRef.Fn(Common.Schema.View.WorkOrderListView.Fields.IsTroubleTicket, False)
        ' The filter is And-combined with the client code group, so both must hold for a row to be
        ' listed.
        searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(
                                    isForTroubleField, "=",
                                    isForTroubles, DbType.Boolean, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        'modifying the search group that is the default searchGroup for SearchController in Display.vb
        'so that the listing in display will include isForTroubles filter
        p_modelState.HashTable.Item("SearchController_SearchGroup") = searchGroup
        ' The search group has to be in the hashtable before this call so that the listing picks
        ' it up; False is passed here instead of True as the third argument.
        Me.DoList(p_modelState,
                      displayList,
                      False)
    End Sub

    Private Sub ListOfficialSubscribersForAccount(ByVal p_modelState As Utilities.ModelState)
        ' Lists the subscribers related to the account through their own display key class.
        Me.DoList(p_modelState,
                      New Common.Display.Keys.BillingAccountRelatedSubscribers.DisplayList,
                      True)
    End Sub

    Private Sub ListOfficialAccountByConfiguredItemNumber(ByVal p_modelState As Utilities.ModelState)
        ' Lists official accounts through the BillingAccountOfficial display key class; the
        ' configured item number filter is expected to come in with the ModelState.
        Me.DoList(p_modelState,
                      New Common.Display.Keys.BillingAccountOfficial.DisplayList,
                      True)
    End Sub

    ''' <summary>
    ''' Returns the one-time equipment charges billed for one extension and account within a date
    ''' range, as a formatted DataSet under "DataSet".
    ''' </summary>
    Private Sub Do_GetOneTimeEquipmentChargesByExtAndDate(ByVal p_modelState As Utilities.ModelState)
        'Called when the user wants to Enter equipment charges 
        Dim BHOTeq As New Common.Schema.View.BilledHistoryOnetimeEquipmentByExtDate
        ' Inputs are keyed by the view's field names. A missing key yields Nothing, which CStr
        ' keeps as Nothing, CDate turns into the minimum Date and CType turns into Guid.Empty, so
        ' absent inputs filter rather than throw.
        Dim extnumber As String = CStr(p_modelState.HashTable(BHOTeq.Fn(BilledHistoryOnetimeEquipmentByExtDate.Fields.Extension, False)))
        Dim billfromdate As Date = CDate(p_modelState.HashTable(BHOTeq.Fn(BilledHistoryOnetimeEquipmentByExtDate.Fields.Bill_From_Date, False)))
        Dim billtodate As Date = CDate(p_modelState.HashTable(BHOTeq.Fn(BilledHistoryOnetimeEquipmentByExtDate.Fields.Bill_To_Date, False)))
        Dim billingaccountguid As Guid = CType(p_modelState.HashTable(BHOTeq.Fn(BilledHistoryOnetimeEquipmentByExtDate.Fields.BillingAccountGUID, False)), Guid)

        Dim dbHelper As New Unique.CAIRS.DAO.DAOHelper(Nothing, Nothing, Nothing)
        Dim comBuilder As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(dbHelper)
        ' The statement is SELECT * FROM the view WHERE Extension = parameter AND Bill_To_Date
        ' BETWEEN two date literals AND BillingAccountGUID = parameter.
        comBuilder.AddRawSQLText("SELECT * FROM ")
        comBuilder.AddRawSQLText(BHOTeq.ViewName)
        comBuilder.AddRawSQLText(" WHERE ")
        comBuilder.AddSQLExpression(BHOTeq.Fn(BilledHistoryOnetimeEquipmentByExtDate.Fields.Extension, False), "=", extnumber, DbType.String)
        comBuilder.AddRawSQLText(" AND ")
        ' Only Bill_To_Date is tested, and BETWEEN includes both ends, so a charge counts when its
        ' end date falls inside the range even if its start date is earlier. The dates are written
        ' as short-date text in the current culture.
        comBuilder.AddRawSQLText(BHOTeq.Fn(BilledHistoryOnetimeEquipmentByExtDate.Fields.Bill_To_Date, False) & " BETWEEN '" & billfromdate.ToShortDateString & "' AND '" & billtodate.ToShortDateString & "'")
        comBuilder.AddRawSQLText(" AND ")
        comBuilder.AddSQLExpression(BHOTeq.Fn(BilledHistoryOnetimeEquipmentByExtDate.Fields.BillingAccountGUID, False), "=", billingaccountguid, DbType.Guid)

        Dim dbcom As DbCommand
        ' The command is built only after every piece of text and every parameter has been added.
        dbcom = comBuilder.BuildDbCommand(True)

        Dim ds As DataSet

        ds = dbHelper.DB.ExecuteDataSet(dbcom)
        ' The result table is renamed to the view name so the lookups by name below, and any
        ' consumer of the DataSet, find it.
        ds.Tables(0).TableName = BHOTeq.ViewName

        ' Hides the GUID-typed columns from display before the per-column formats are set.
        Common.Display.Utilities.SetVisibleFieldsInDataTable_HideGuidType(ds.Tables(BHOTeq.ViewName), True)

        Dim column As DataColumn
        ' Both date columns get short date format and the charge column gets currency; all other
        ' columns keep their defaults.
        For Each column In ds.Tables(BHOTeq.ViewName).Columns
            Select Case column.ColumnName
                Case BHOTeq.Fn(BilledHistoryOnetimeEquipmentByExtDate.Fields.Bill_From_Date, False)
                    Common.Display.Properties.ColumnDataFormat(column) = DataFormat.ShortDate
                Case BHOTeq.Fn(BilledHistoryOnetimeEquipmentByExtDate.Fields.Bill_To_Date, False)
                    Common.Display.Properties.ColumnDataFormat(column) = DataFormat.ShortDate
                Case BHOTeq.Fn(BilledHistoryOnetimeEquipmentByExtDate.Fields.One_Time_Charge, False)
                    Common.Display.Properties.ColumnDataFormat(column) = DataFormat.Currency
            End Select
        Next
        ' The indexer replaces any DataSet already stored under this key instead of throwing as
        ' Add would.
        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Fills in Created_Date for every billing account that has none, using the account's insert
    ''' time from the user activity log, or the supplied Install_Date when no log entry exists.
    ''' </summary>
    Private Sub GetCreationDate(ByVal p_modelState As Utilities.ModelState)

        ' Install_Date is the fallback for every account in the loop; when the key is missing,
        ' CDate(Nothing) gives the minimum Date value.
        Dim installDate As Date = CDate(p_modelState.HashTable("Install_Date"))

        Dim activityView As New Schema.View.UserActivityLogRecordList
        Dim bacSchema As New Schema.BillingAccount
        ' The IS operator with DBNull.Value matches rows whose Created_Date is null, so only
        ' accounts still without a creation date are selected.
        Dim searchItem As New Unique.Utilities.Search.Item(bacSchema.Fn(Schema.BillingAccount.Fields.Created_Date, False), " IS ", System.DBNull.Value, DbType.Date, "", Unique.Utilities.Search.SimpleSqlFunctionType.None)
        Dim tableBillingAccount As DataTable = MyBase.DoSelectWithoutDisplay(bacSchema.TableName, searchItem, True, Nothing, 0, "*", Nothing, False)
        Dim BACGUID As Guid
        Dim CreatedDate As String

        ' Each account costs one log query and one UPDATE, so the work grows with the number of
        ' accounts that have no date.
        For Each row As DataRow In tableBillingAccount.Rows
            BACGUID = Utilities.GuidHelper.ObjectToGuid(row(bacSchema.Fn(Schema.BillingAccount.Fields.GUID, False)))
            CreatedDate = FindCreatedDateFromUserActivity(BACGUID)
            ' An empty string from the lookup means no insert log entry was found; such an account
            ' gets only the short date of Install_Date, with no time part.
            If CreatedDate = String.Empty Then
                UpdateCreatedDateOfTheBillingAccount(BACGUID, installDate.ToShortDateString)
            Else
                UpdateCreatedDateOfTheBillingAccount(BACGUID, CreatedDate)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Finds when an account was inserted by searching the activity log for rows whose RelatedGUID
    ''' is the account and whose Action_Key is "BillingAccount.INSERT".
    ''' </summary>
    Private Function FindCreatedDateFromUserActivity(ByVal bacGUID As Guid) As String
        Dim activityView As New Schema.View.UserActivityLogRecordList
        Dim billingAccountGUIDField As String = activityView.Fn(Schema.View.UserActivityLogRecordList.Fields.RelatedGUID)
        Dim operationField As String = activityView.Fn(Schema.View.UserActivityLogRecordList.Fields.Action_Key)
        Dim activityDateField As String = activityView.Fn(Schema.View.UserActivityLogRecordList.Fields.Activity_Date)
        Dim searchGroup As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)

        ' Both items are added to an And group, so a log row must match the account GUID and the
        ' insert action key.
        Dim searchItemGUID As New Unique.Utilities.Search.Item(billingAccountGUIDField, "=", bacGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None)
        Dim searchItemOperation As New Unique.Utilities.Search.Item(operationField, "=", "BillingAccount.INSERT", DbType.String, "", Unique.Utilities.Search.SimpleSqlFunctionType.None)
        searchGroup.Items.Add(searchItemGUID)
        searchGroup.Items.Add(searchItemOperation)

        ' No ORDER BY is given, so when several insert entries exist the first row the database
        ' returns is used.
        Dim table As DataTable = DoSelectWithoutDisplay(activityView.ViewName, searchGroup, True, Nothing, 0, "*", Nothing, False, False)
        If table.Rows.Count > 0 Then
            Dim createdDate As Date = CDate(table.Rows(0).Item(activityDateField))
            If createdDate.ToShortDateString = String.Empty Then
                Return String.Empty
            Else
                ' Returns short date and short time joined by one space, so minutes are kept and
                ' seconds are dropped.
                Return String.Concat(createdDate.ToShortDateString, " ", createdDate.ToShortTimeString)
            End If
        Else
            ' No matching log row gives String.Empty, which GetCreationDate treats as "use the
            ' install date".
            Return String.Empty
        End If

    End Function

    ''' <summary>
    ''' Writes createdDate into Created_Date of the one account whose GUID matches; the string is
    ''' quoted into the SQL as given, so its format must be one the database reads as a date.
    ''' </summary>
    Private Sub UpdateCreatedDateOfTheBillingAccount(ByVal bacGUID As Guid, ByVal createdDate As String)
        Dim dbHelper As New Unique.CAIRS.DAO.DAOHelper(Nothing, Nothing, Nothing)
        Dim connection As DbConnection = dbHelper.DB.CreateConnection()
        Dim comBuilder As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(dbHelper)
        Dim bacSchema As New Schema.BillingAccount
        Dim bacGUIDField As String = bacSchema.Fn(Schema.BillingAccount.Fields.GUID, False)
        Dim createdDateField As String = bacSchema.Fn(Schema.BillingAccount.Fields.Created_Date, False)

        comBuilder.AddRawSQLText("UPDATE " & bacSchema.TableName & " SET ")

        ' Add columnname = and date.
        comBuilder.AddRawSQLText(createdDateField & " = '" & createdDate & "' ")

        comBuilder.AddRawSQLText(" WHERE ")
        ' Only the GUID comparison is parameterised; the SET value is literal text.
        comBuilder.AddSQLExpression(bacGUIDField, "=", bacGUID, DbType.Guid)

        Dim dbcom As DbCommand = comBuilder.BuildDbCommand(True)

        ' ExecuteNonQuery returns the affected row count, which is not used here.
        dbHelper.DB.ExecuteNonQuery(dbcom)
    End Sub

    ''' <summary>
    ''' Recurring counterpart of Do_GetOneTimeEquipmentChargesByExtAndDate, with the same inputs,
    ''' query shape and output key; only the view and the currency column (Recurring_Charge) differ,
    ''' so changes usually belong in both.
    ''' </summary>
    Private Sub Do_GetRecurringEquipmentChargesByExtAndDate(ByVal p_modelState As Utilities.ModelState)
        'Called when the user wants to Enter equipment charges 
        Dim BHRecureq As New Common.Schema.View.BilledHistoryRecurEquipmentByExtDate
        Dim extnumber As String = CStr(p_modelState.HashTable(BHRecureq.Fn(BilledHistoryRecurEquipmentByExtDate.Fields.Extension, False)))
        Dim billfromdate As Date = CDate(p_modelState.HashTable(BHRecureq.Fn(BilledHistoryRecurEquipmentByExtDate.Fields.Bill_From_Date, False)))
        Dim billtodate As Date = CDate(p_modelState.HashTable(BHRecureq.Fn(BilledHistoryRecurEquipmentByExtDate.Fields.Bill_To_Date, False)))
        Dim billingaccountguid As Guid = CType(p_modelState.HashTable(BHRecureq.Fn(BilledHistoryRecurEquipmentByExtDate.Fields.BillingAccountGUID, False)), Guid)

        Dim dbHelper As New Unique.CAIRS.DAO.DAOHelper(Nothing, Nothing, Nothing)
        Dim comBuilder As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(dbHelper)
        comBuilder.AddRawSQLText("SELECT * FROM ")
        comBuilder.AddRawSQLText(BHRecureq.ViewName)
        comBuilder.AddRawSQLText(" WHERE ")
        comBuilder.AddSQLExpression(BHRecureq.Fn(BilledHistoryRecurEquipmentByExtDate.Fields.Extension, False), "=", extnumber, DbType.String)
        comBuilder.AddRawSQLText(" AND ")
        ' As in the one-time query, only Bill_To_Date is tested against the inclusive range, using
        ' short-date text in the current culture.
        comBuilder.AddRawSQLText(BHRecureq.Fn(BilledHistoryRecurEquipmentByExtDate.Fields.Bill_To_Date, False) & " BETWEEN '" & billfromdate.ToShortDateString & "' AND '" & billtodate.ToShortDateString & "'")
        comBuilder.AddRawSQLText(" AND ")
        comBuilder.AddSQLExpression(BHRecureq.Fn(BilledHistoryRecurEquipmentByExtDate.Fields.BillingAccountGUID, False), "=", billingaccountguid, DbType.Guid)

        Dim dbcom As DbCommand
        dbcom = comBuilder.BuildDbCommand(True)

        Dim ds As DataSet

        ds = dbHelper.DB.ExecuteDataSet(dbcom)
        ' The first table is renamed to the view name so the name-based lookups below resolve.
        ds.Tables(0).TableName = BHRecureq.ViewName

        Common.Display.Utilities.SetVisibleFieldsInDataTable_HideGuidType(ds.Tables(BHRecureq.ViewName), True)

        Dim column As DataColumn
        For Each column In ds.Tables(BHRecureq.ViewName).Columns
            Select Case column.ColumnName
                Case BHRecureq.Fn(BilledHistoryRecurEquipmentByExtDate.Fields.Bill_From_Date, False)
                    Common.Display.Properties.ColumnDataFormat(column) = DataFormat.ShortDate
                Case BHRecureq.Fn(BilledHistoryRecurEquipmentByExtDate.Fields.Bill_To_Date, False)
                    Common.Display.Properties.ColumnDataFormat(column) = DataFormat.ShortDate
                Case BHRecureq.Fn(BilledHistoryRecurEquipmentByExtDate.Fields.Recurring_Charge, False)
                    Common.Display.Properties.ColumnDataFormat(column) = DataFormat.Currency
            End Select
        Next
        ' Overwrites any DataSet already under "DataSet" with this result.
        p_modelState.HashTable("DataSet") = ds

    End Sub


    ''' <summary>
    ''' Public lookup that returns the billing account row for one GUID, with Account_Type shown as
    ''' a read-only plain column rather than a dropdown.
    ''' </summary>
    Public Function DoGetAccountTableRecord(ByVal BillingAccountGuid As Guid) As DataTable
        Dim dbHelper As New Unique.CAIRS.DAO.DAOHelper(Nothing, Nothing, Nothing)
        Dim BAfeatureschema As New Common.Schema.BillingAccount
        ' Request the data for this guid from the request
        Dim ds As DataSet = dbHelper.DB.ExecuteDataSet(GetMyAccountTypeCommand(dbHelper, BillingAccountGuid))

        ' The result is read from the first table, which is renamed after the billing account
        ' table.
        Dim tbl As DataTable = ds.Tables(0)
        tbl.TableName = BAfeatureschema.TableName

        ' Account_Type is made read-only, not a dropdown and visible in search; the lookups use
        ' the underscored column name.
        Common.Display.Properties.ColumnReadOnly(tbl.Columns(BAfeatureschema.Fn(Schema.BillingAccount.Fields.Account_Type, False))) = True
        Common.Display.Properties.ColumnIsDropdown(tbl.Columns(BAfeatureschema.Fn(Schema.BillingAccount.Fields.Account_Type, False))) = False
        Common.Display.Properties.ColumnHiddenInSearch(tbl.Columns(BAfeatureschema.Fn(Schema.BillingAccount.Fields.Account_Type, False))) = False
        ' Column renaming comes last because the three property lookups above find Account_Type by
        ' its underscored name.
        Common.Display.Utilities.RemoveUnderscoresFromColumnNames(ds)

        Return tbl

    End Function

    ''' <summary>
    ''' Builds SELECT * FROM the billing account table WHERE GUID equals the given GUID; the GUID
    ''' goes in as a parameter, not as text.
    ''' </summary>
    Private Function GetMyAccountTypeCommand(ByVal dbHelper As DAOHelper, ByVal BillingAccountGuid As Guid) As DbCommand
        Dim BAfeatureschema As New Common.Schema.BillingAccount
        ' Get a command object from mgr
        Dim comBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)

        comBuilder.AddRawSQLText("SELECT * FROM " & BAfeatureschema.TableName)
        comBuilder.AddRawSQLText(" WHERE " & BAfeatureschema.Fn(Schema.BillingAccount.Fields.GUID, False) & " = ")
        ' AddSQLParameter appends the parameter placeholder right after the "=" text added on the
        ' previous line.
        comBuilder.AddSQLParameter(BAfeatureschema.Fn(Schema.BillingAccount.Fields.GUID, False), BillingAccountGuid, DbType.Guid)

        Return comBuilder.BuildDbCommand(True)
    End Function

    Private Sub DoListByBadPayment(ByVal p_modelState As Utilities.ModelState)
        ' ListByBadPayment modified, now it will list the BAC with at least one of BillingAccountFunding record with CheckStatus = Bad Payment
        ' So we know if even one of the several BAF records from the BAC has a Bad Check, we will bring back the BAC to the List.

        Dim paymentStatusView As New Schema.View.BillingAccountPaymentStatus
        Dim searchGroup As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)

        ' Check_Status is compared as a byte with the Bad value of the funding CheckStatus enum.
        searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(paymentStatusView.Fn(View.BillingAccountPaymentStatus.Fields.Check_Status), "=", DTO.Table.BillingAccountFunding.CheckStatus.Bad, DbType.Byte, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

        ' Uses the search group overload with the ByBadPayment display key and sorts by the
        ' payment status view's Account_Number column.
        DoList(p_modelState, searchGroup, "BillingAccount.List.ByBadPayment", " ORDER BY " & paymentStatusView.Fn(View.BillingAccountPaymentStatus.Fields.Account_Number), Nothing)
    End Sub

    Private Sub DoListUnofficialBillSummary(ByVal p_modelState As Utilities.ModelState)
        Dim unofficialView As New Common.Schema.View.UnofficialAccountBillingListView

        ' The display key alone decides what is listed; no search group or ORDER BY is added here.
        DoList(p_modelState,
               "BillingAccount.List.UnofficialBillingSummary",
               Nothing,
               Nothing)
    End Sub

    Private Sub ListAcctByDirNumber(ByVal p_modelState As Utilities.ModelState)
        ' Lists accounts by directory number through the ByDirNumber display key with no extra
        ' filter or sort.
        DoList(p_modelState,
               "BillingAccount.List.ByDirNumber",
               Nothing,
               Nothing)
    End Sub

    ''' <summary>
    ''' Looks up one billed history record by HashTable("GUID") and returns its Bill_From_Date and
    ''' Bill_To_Date as "BillingStartDate" and "BillingEndDate".
    ''' </summary>
    Private Sub GetBillingPeriodDates(ByVal p_modelState As Utilities.ModelState)
        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim comBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim Billed_History As New Common.Schema.BilledHistory
        comBuilder.AddRawSQLText("SELECT ")
        comBuilder.AddRawSQLText(Billed_History.Fn(Common.Schema.BilledHistory.Fields.Bill_From_Date, False))
        comBuilder.AddCommaToSQLText()
        comBuilder.AddRawSQLText(Billed_History.Fn(Common.Schema.BilledHistory.Fields.Bill_To_Date, False))
        comBuilder.AddRawSQLText(" FROM ")
        comBuilder.AddRawSQLText(Billed_History.TableName)
        comBuilder.AddRawSQLText(" WHERE ")
        ' The GUID from the hashtable is passed as a Guid parameter; a value that does not convert
        ' to a Guid fails when the command runs.
        comBuilder.AddSQLExpression(Billed_History.Fn(Common.Schema.BilledHistory.Fields.guid, False), " = ", p_modelState.HashTable("GUID"), DbType.Guid)
        Dim dbcom As DbCommand = comBuilder.BuildDbCommand(True)
        Dim BillingPeriodsDs As New DataSet
        BillingPeriodsDs = dbHelper.DB.ExecuteDataSet(dbcom)
        ' When no row matches, neither key is added, so callers must check that the keys exist
        ' before reading them.
        If ADOMod.IsDatasetWithRows(BillingPeriodsDs) Then
            ' Hashtable.Add throws ArgumentException if the key already exists, so the ModelState
            ' must not already hold these keys.
            p_modelState.HashTable.Add("BillingStartDate", BillingPeriodsDs.Tables(0).Rows(0).Item(Billed_History.Fn(Common.Schema.BilledHistory.Fields.Bill_From_Date, False)))
            p_modelState.HashTable.Add("BillingEndDate", BillingPeriodsDs.Tables(0).Rows(0).Item(Billed_History.Fn(Common.Schema.BilledHistory.Fields.Bill_To_Date, False)))
        End If
    End Sub

    ''' <summary>
    ''' Returns every billed history row of an account whose Bill_To_Date equals that account's
    ''' latest Bill_To_Date; ties on the latest date return several rows.
    ''' </summary>
    Private Sub DoListLastBilledHistoryByAccountGUID(ByVal p_modelState As Utilities.ModelState)
        Dim dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim comBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim billedHistorySchema As New Common.Schema.BilledHistory
        comBuilder.AddRawSQLText("SELECT *")
        comBuilder.AddRawSQLText(" FROM ")
        comBuilder.AddRawSQLText(billedHistorySchema.TableName)
        ' The outer statement is SELECT * FROM BilledHistory WHERE (account = parameter) AND
        ' (Bill_To_Date = (SELECT MAX(Bill_To_Date) ... for the same account)).
        comBuilder.AddRawSQLText(" WHERE (")
        comBuilder.AddSQLExpression(billedHistorySchema.Fn(Common.Schema.BilledHistory.Fields.BillingAccountGUID, False), " = ", p_modelState.HashTable("BillingAccountGUID"), DbType.Guid)
        comBuilder.AddRawSQLText(") AND (")
        ' The subquery is built in its own builder, aliasing the table as BilledHistory_1 so the
        ' inner reference is kept apart from the outer one.
        Dim subcomBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
        subcomBuilder.AddRawSQLText("(SELECT MAX(")
        subcomBuilder.AddRawSQLText(billedHistorySchema.Fn(Common.Schema.BilledHistory.Fields.Bill_To_Date, False))
        subcomBuilder.AddRawSQLText(") AS Expr1")
        subcomBuilder.AddRawSQLText(" FROM ")
        subcomBuilder.AddRawSQLText(billedHistorySchema.TableName)
        subcomBuilder.AddRawSQLText(" AS BilledHistory_1")
        subcomBuilder.AddRawSQLText(" WHERE (")
        subcomBuilder.AddSQLExpression(billedHistorySchema.Fn(Common.Schema.BilledHistory.Fields.BillingAccountGUID, False), " = ", p_modelState.HashTable("BillingAccountGUID"), DbType.Guid)
        subcomBuilder.AddRawSQLText("))")
        Dim dbcom As DbCommand = subcomBuilder.BuildDbCommand(True)
        comBuilder.AddRawSQLText(billedHistorySchema.Fn(Common.Schema.BilledHistory.Fields.Bill_To_Date, False) & " = ")
        ' Only the subquery's CommandText is spliced into the outer statement; the inner command's
        ' parameter collection is not carried over.
        comBuilder.AddRawSQLText(dbcom.CommandText)
        comBuilder.AddRawSQLText(")")
        Dim dbcom1 As DbCommand = comBuilder.BuildDbCommand(True)
        Dim BilledHistoryCols As New DataSet
        BilledHistoryCols = dbHelper.DB.ExecuteDataSet(dbcom1)
        ' For example, bill periods ending at two different dates return only the rows with the
        ' later end date; when the account has no history, no "DataTable" key is added.
        If ADOMod.IsDatasetWithRows(BilledHistoryCols) Then
            p_modelState.HashTable.Add("DataTable", BilledHistoryCols.Tables(0))
        End If
    End Sub

    Private Sub DoListByOverdueStatus(ByVal p_modelState As Utilities.ModelState)
        ' The ORDER BY uses the enum member name of AccountDaysPastDue.Account_Number as the
        ' column name.
        DoList(p_modelState,
               "BillingAccount.List.ByOverdueStatus",
               Nothing,
               " ORDER BY " & View.AccountDaysPastDue.Fields.Account_Number.ToString)
    End Sub

    Private Sub DoListByOverdueStatusSummary(ByVal p_modelState As Utilities.ModelState)
        ' The summary uses the same display key as the full overdue list, so the two stay
        ' consistent.
        DoSummaryList(p_modelState, "BillingAccount.List.ByOverdueStatus")
    End Sub


    Private Sub DoListByBuilding(ByVal p_modelState As Utilities.ModelState)
        ' Sorted by the AccountByBuildingAndRoom view's Account_Number member name.
        DoList(p_modelState,
               "BillingAccount.List.ByBuilding",
               Nothing,
               " ORDER BY " & View.AccountByBuildingAndRoom.Fields.Account_Number.ToString)
    End Sub

    Private Sub DoListByBuildingSummary(ByVal p_modelState As Utilities.ModelState)
        ' Summary counterpart of DoListByBuilding over the same display key.
        DoSummaryList(p_modelState, "BillingAccount.List.ByBuilding")
    End Sub

    Private Sub DoListAccountByDirNumSummary(ByVal p_modelState As Utilities.ModelState)
        ' Summary counterpart of ListAcctByDirNumber over the same display key.
        DoSummaryList(p_modelState, "BillingAccount.List.ByDirNumber")
    End Sub

    Private Sub DoListPendingStatusChange(ByVal p_modelState As Utilities.ModelState)
        ' Sorts by account number first and then by FirstStepExecDate, so the pending changes of
        ' one account come out in step order.
        DoList(p_modelState,
            "BillingAccount.List.PendingStatusChange", Nothing,
            " ORDER BY " & Schema.BillingAccount.Fields.Account_Number.ToString & "," &
            View.AccountsPendingStatusChange.AdditionalFields.FirstStepExecDate.ToString)
    End Sub
    Private Sub ListTCOorSubscriberAccounts(ByVal p_modelState As Utilities.ModelState)
        ' Sorted by the BaseAccountConsolidation view's Account_Number member name.
        DoList(p_modelState, "BillingAccount.List.ByTCOorSubscriber",
        Nothing,
        " ORDER BY " & View.BaseAccountConsolidation.Fields.Account_Number.ToString)
    End Sub

    ''' <summary>
    ''' Updates the "Building" field on the specified "Billing Account" record.
    ''' </summary>
    Private Sub update_Address(ByVal p_modelState As Utilities.ModelState)
        ' Reads the account from "BACGUID" and the building from "GUID", then sets the account's
        ' Building column.
        Dim dbHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim connection As DbConnection
        connection = dbHelper.DB.CreateConnection
        Dim comBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim billingAcctSchema As Schema.BillingAccount = New Schema.BillingAccount

        Dim BACGUIDFieldName As String = billingAcctSchema.Fn(Schema.BillingAccount.Fields.GUID, False)
        Dim buildingGUIDFieldName As String = billingAcctSchema.Fn(Schema.BillingAccount.Fields.Building, False)
        Dim BACGUIDParameter As Guid = CType(p_modelState.HashTable("BACGUID"), Guid)
        ' CType(Nothing, Guid) gives Guid.Empty, so a missing "GUID" key is treated like an
        ' explicit empty GUID and clears the building.
        Dim BuildingGUIDParameter As Guid = CType(p_modelState.HashTable("GUID"), Guid)

        comBuilder.AddRawSQLText("UPDATE " & billingAcctSchema.TableName & " SET ")

        ' Add columnname = and date.
        If BuildingGUIDParameter = Guid.Empty Then
            comBuilder.AddRawSQLText(buildingGUIDFieldName & " = NULL ")
        Else
            comBuilder.AddRawSQLText(buildingGUIDFieldName & " = '" & BuildingGUIDParameter.ToString & "'")
        End If

        comBuilder.AddRawSQLText(" WHERE ")
        ' Only the account GUID in the WHERE clause is a parameter; the row matching BACGUID is
        ' the only one changed.
        comBuilder.AddSQLExpression(BACGUIDFieldName, "=", BACGUIDParameter, DbType.Guid)

        Dim dbcom As DbCommand = comBuilder.BuildDbCommand(True)

        dbHelper.DB.ExecuteNonQuery(dbcom)
    End Sub

    ''' <summary>
    ''' Builds an organization dropdown table for one account from the consolidated account view and
    ''' adds it to the DataSet under "DataSet".
    ''' </summary>
    Private Sub Do_GetOrgTableWithAccountGUID(ByVal p_modelState As Utilities.ModelState)
        ' GuidHelper.ObjectToGuid turns the hashtable value into the account GUID used as the only
        ' search filter.
        Dim accountGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        Dim consolidatedListView As New Schema.View.AccountConsolidatedList

        Dim guidInAccountConsolidatedListView As String = consolidatedListView.Fn(View.BaseAccountConsolidation.Fields.GUID, False)
        Dim billAcctColName As String = consolidatedListView.Fn(View.BaseAccountConsolidation.Fields.Account_Number, False)
        Dim searchItem As New Unique.Utilities.Search.Item(guidInAccountConsolidatedListView, "=",
            accountGUID, DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None)

        'Note that we are using the column values with the alias names from the schema per view.
        Dim columnNames = " DISTINCT " & consolidatedListView.Fn(View.BaseAccountConsolidation.Fields.GUID, False) & ", " &
            consolidatedListView.Fn(View.BaseAccountConsolidation.Fields.Account_Number, False) & ", " &
            consolidatedListView.Fn(View.BaseAccountConsolidation.Fields.OrgGUID, False) & ", " &
            consolidatedListView.Fn(View.BaseAccountConsolidation.Fields.Organization_Name, False) & ", " &
            billAcctColName

        Dim tableConsolidatedList = MyBase.DoSelectWithoutDisplay(consolidatedListView.ViewName, searchItem, True, Nothing, 0, columnNames, Nothing, False)

        Dim WorkOrderMainSchema As New Schema.WorkOrderMain
        ' The table is named with the dropdown table name of WorkOrderMain's OrganizationGUID
        ' field, so the organization dropdown for that field can find it by name.
        Dim tableZ As DataTable = New DataTable(Display.Properties.DropDownTableName(WorkOrderMainSchema.Fn(Schema.WorkOrderMain.Fields.OrganizationGUID, False)))
        ' Columns.Add with only a name creates String columns, so GUID values are stored as text.
        tableZ.Columns.Add("ValueKEY")
        tableZ.Columns.Add("DataVALUE")
        tableZ.Columns.Add(billAcctColName)

        Dim newDataRow As DataRow
        If tableConsolidatedList.Rows.Count > 0 Then
            Dim strValueKey As String = consolidatedListView.Fn(View.BaseAccountConsolidation.Fields.OrgGUID, False)
            Dim strDataValue As String = consolidatedListView.Fn(View.BaseAccountConsolidation.Fields.Organization_Name, False)

            ' Each view row becomes one dropdown row: ValueKEY holds the organization GUID,
            ' DataVALUE its name, plus the account number.
            For Each currentRow As DataRow In tableConsolidatedList.Rows
                newDataRow = tableZ.NewRow
                newDataRow.Item("ValueKEY") = currentRow.Item(strValueKey)
                newDataRow.Item("DataVALUE") = currentRow.Item(strDataValue)
                newDataRow.Item(billAcctColName) = currentRow.Item(billAcctColName)
                tableZ.Rows.Add(newDataRow)
            Next
        End If

        ' Adds to an existing DataSet so earlier results are kept. DataSet.Tables.Add throws if a
        ' table of the same name is already present, so a second call on the same ModelState
        ' fails.
        If p_modelState.HashTable.Contains("DataSet") Then
            Dim cacheDataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
            cacheDataSet.Tables.Add(tableZ)
        Else
            Dim tableDS As DataSet
            tableDS = New DataSet
            tableDS.Tables.Add(tableZ)
            ' Without an existing DataSet, a new one holding just this table is stored.
            p_modelState.HashTable.Add("DataSet", tableDS)
        End If
    End Sub

    Private Sub Do_GetAccountNumberForSubscriber(ByVal p_modelState As Utilities.ModelState)
        ' Called when user needs to get an account for a subscriber
        ' Get an account guid for the subscriber
        Dim SubscriberGuid As Guid = CType(p_modelState.HashTable("SubscriberGUID"), Guid)

        ' Build and empty search group
        Dim groupx As Utilities.Search.Group = New Utilities.Search.Group(Utilities.Search.SearchOperator.And)

        ' Add an item that returns records matching this guid
        Dim strGuid As String = Schema.View.BillingAccountList.Fields.SubscriberGUID.ToString
        ' Filters BillingAccountList by SubscriberGUID; the field name is the enum member name as
        ' a string.
        groupx.AddItemToSearch(New Utilities.Search.Item(strGuid, " = ", SubscriberGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))

        ' Do the list
        DoList(p_modelState, groupx, "BillingAccount.List", "", Nothing)
    End Sub

    Private Sub Do_GetSubscriberGUIDForAccountNumber(ByVal p_modelState As Utilities.ModelState)
        ' Called when user needs to get a subscriber for an account
        ' Get subscriber guid for this account
        Dim AccountGuid As Guid = CType(p_modelState.HashTable("AccountGUID"), Guid)

        ' Build and empty search group
        Dim groupx As Utilities.Search.Group = New Utilities.Search.Group(Utilities.Search.SearchOperator.And)

        ' Add an item that returns records matching this guid
        Dim strGuid As String = Schema.View.BillingAccountList.Fields.GUID.ToString
        ' Filters BillingAccountList by the account's own GUID, which should give at most one
        ' account row.
        groupx.AddItemToSearch(New Utilities.Search.Item(strGuid, " = ", AccountGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))

        ' Do the list
        DoList(p_modelState, groupx, "BillingAccount.List", "", Nothing)

        ' Reads back the DataSet that the DoList call above leaves under "DataSet"; the
        ' SubscriberGUID is taken from its first table.
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim tbl As DataTable = ds.Tables(0)

        'Get subscriber guid from returned row
        If tbl.Rows.Count > 0 Then
            ' A null SubscriberGUID adds nothing, so the "SubscriberGUID" key is absent both when
            ' the account has no subscriber and when no account was found.
            If Not IsDBNull(tbl.Rows(0)(Schema.View.BillingAccountList.Fields.SubscriberGUID.ToString)) Then
                Dim ssguid As Guid = CType(tbl.Rows(0)(Schema.View.BillingAccountList.Fields.SubscriberGUID.ToString), Guid)
                ' Hashtable.Add throws if "SubscriberGUID" is already present in the ModelState.
                p_modelState.HashTable.Add("SubscriberGUID", ssguid)
            End If
        End If
    End Sub

    Private Sub ListAvailableSubAccts(ByVal p_modelState As Utilities.ModelState)
        ' select * from BillingAccount where IsAssigned = FALSE AND BillingAccountSCGUID = NULL

        Dim groupx As Utilities.Search.Group = New Utilities.Search.Group(Utilities.Search.SearchOperator.And)
        Dim strIsAssigned As String = Schema.View.BillingAccountList.Fields.IsAssigned.ToString
        Dim strSCGuid As String = Schema.View.BillingAccountList.Fields.SubscriberGUID.ToString
        ' Both items are combined with And: IsAssigned must be false and SubscriberGUID must be
        ' null for an account to count as available.
        groupx.AddItemToSearch(New Utilities.Search.Item(strIsAssigned, "=", False, DbType.Boolean, "", Utilities.Search.SimpleSqlFunctionType.None))
        groupx.AddItemToSearch(New Utilities.Search.Item(strSCGuid, " IS ", DBNull.Value, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        ' Results are listed through the standard BillingAccount.List display with no sort text.
        DoList(p_modelState, groupx, "BillingAccount.List", "", Nothing)
    End Sub
    ''' <summary>
    ''' Fills in generated account numbers and missing creation dates, inserts the rows through the
    ''' display helper, then runs the work order and assignment follow-up steps.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)


        ' The display helper is bound to this ModelState; the other three constructor arguments
        ' are Nothing.
        Dim helper As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, Nothing)

        ' Get the dataset from the modelstate to handle
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

        'Check account number entry
        If ADOMod.IsDatasetWithRows(ds) Then
            ' Only the first table's rows are prepared; rows in other tables are inserted as
            ' given.
            For Each row As DataRow In ds.Tables(0).Rows
                ' The placeholder text "Automatic By Setting" asks for a generated number; an
                ' Account_Type of 1 draws from the Official_Account sequence and any other value
                ' from UnOfficial_Account.
                If row(Schema.BillingAccount.Fields.Account_Number.ToString).ToString = "Automatic By Setting" Then
                    Dim OfficialAccount As Integer = IsItDBNull.GetInteger(row(Schema.BillingAccount.Fields.Account_Type.ToString))
                    Dim tmpAccountNumber As String
                    If OfficialAccount = 1 Then
                        tmpAccountNumber = Framework.AutoNumber.Data.StandardActions.GenerateNumber(Unique.DTO.Table.AutoNumberSchema.Component.Official_Account)
                    Else
                        tmpAccountNumber = Framework.AutoNumber.Data.StandardActions.GenerateNumber(Unique.DTO.Table.AutoNumberSchema.Component.UnOfficial_Account)
                    End If
                    row(Schema.BillingAccount.Fields.Account_Number.ToString) = tmpAccountNumber
                End If
                ' DBNull.Value.ToString() returns an empty string, so a null Created_Date is also
                ' replaced with the current local time.
                If row(Schema.BillingAccount.Fields.Created_Date.ToString).ToString = String.Empty Then
                    row(Schema.BillingAccount.Fields.Created_Date.ToString) = Now
                End If
            Next
        End If

        ' Get the display key (if present)
        Dim dKey As String = GetAlternateDisplayKeyFromModelState(p_modelState, m_settings.Displays.InsertUpdate)

        ' Perform update
        Dim ReturnValue As Boolean = helper.InsertDataForDisplay(ds, dKey)

        ' The work order and assignment steps run after the insert and receive the prepared
        ' DataSet with its generated numbers.
        DoInsert_ManageWorkOrderGUID(p_modelState, ds)

        DoInsert_ManageAssignmentGUID(p_modelState, ds)

        ' Set returnValue
        p_modelState.HashTable("ReturnValue") = ReturnValue


    End Sub
    ''' <summary>
    ''' Renames, in place, the account GUID search items of the billed history and equipment
    ''' recurring tables to the matching CallRecordList view columns, keeping operator, value and
    ''' type.
    ''' </summary>
    Private Sub RenameCallRecordSearchGroup(ByVal copyGroup As Utilities.Search.Group)
        Dim bhSchema As New Common.Schema.BilledHistory
        Dim eqrSchema As New Common.Schema.EquipmentServiceBilledRecurring
        Dim BilledHistorySchema As New Common.Schema.View.CallRecordList

        ' A group with subgroups has only its subgroups processed; its own items are renamed only
        ' when it has no subgroups.
        If copyGroup.Groups.Count > 0 Then
            For Each group As Utilities.Search.Group In copyGroup.Groups
                RenameCallRecordSearchGroup(group)
            Next
        Else
            Dim countItem As Integer = copyGroup.Items.Count
            ' Walking backwards keeps the indexes valid while items are removed, and renamed items
            ' are appended beyond the current index so they are never visited again. For example,
            ' items [A, B] with A matching become [B, A'].
            For i As Integer = countItem - 1 To 0 Step -1

                'renaming the fieldName of the item that has fieldName: Call Recurring Quantity.Quantity_BillingAccount_GUID to:
                'EquipmentServiceBilledRecurringBilled.EquipmentServiceBilledRecurring_BillingAccount_GUID
                'renaming the fieldName of the item that has fieldName: Call Billed Quantity.BilledHistory_BillingAccount_GUID to:
                'EquipmentServiceBilledRecurringBilled.EquipmentServiceBilledRecurring_BillingAccount_GUID

                Dim item As Utilities.Search.Item = copyGroup.Items.Item(i)
                If item.FieldName = bhSchema.Fn(Common.Schema.BilledHistory.Fields.BillingAccountGUID, False) Then
                    copyGroup.AddItemToSearch(New Utilities.Search.Item(BilledHistorySchema.Fn(Common.Schema.View.CallRecordList.Fields.EquipmentServiceBilledRecurringBilled_BillingAccount_GUID, False), item.SearchOperator, item.ParameterValue, item.ParameterDataType, "", Utilities.Search.SimpleSqlFunctionType.None))
                    copyGroup.Items.Remove(item)
                ElseIf item.FieldName = eqrSchema.Fn(Common.Schema.EquipmentServiceBilledRecurring.Fields.BillingAccount_GUID, False) Then
                    copyGroup.AddItemToSearch(New Utilities.Search.Item(BilledHistorySchema.Fn(Common.Schema.View.CallRecordList.Fields.EquipmentServiceBilledRecurring_BillingAccount_GUID, False), item.SearchOperator, item.ParameterValue, item.ParameterDataType, "", Utilities.Search.SimpleSqlFunctionType.None))
                    copyGroup.Items.Remove(item)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Produces one row of totals for the billing summary: counts and charges for call records,
    ''' recurring and one-time equipment, and adjustments, plus their sum, stored as a DataSet under
    ''' "DataSet".
    ''' </summary>
    Private Sub Do_BillTotalSummary(ByVal modState As Utilities.ModelState)
        Dim equipmentRecurringAssignedListView As New Common.Schema.View.EquipmentServiceAssignedList
        Dim adjustmentSchema As New Common.Schema.BillingAccountAdjustment
        ' The search group comes from the display's SearchController and is changed in place while
        ' the four subqueries are built.
        Dim searchGroup As Utilities.Search.Group = DirectCast(modState.HashTable("SearchController_SearchGroup"), Utilities.Search.Group)

        ' The OccursOnceAndFirstAppearanceInTable item gets an explicit parameter name ending in
        ' "_0", so its True value can live in the same final command as the "_1" False value used
        ' for the one-time query.
        Dim qtyAndCharge_Get_Count_Service_Table_Search_Item As New Utilities.Search.Item(equipmentRecurringAssignedListView.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.OccursOnceAndFirstAppearanceInTable, False), "=", String.Format("{0}_0", equipmentRecurringAssignedListView.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.OccursOnceAndFirstAppearanceInTable, False)), True, DbType.Boolean, "", Utilities.Search.SimpleSqlFunctionType.None)
        searchGroup.AddItemToSearch(qtyAndCharge_Get_Count_Service_Table_Search_Item)

        Dim callRecordListView As Common.Schema.View.CallRecordList = New Common.Schema.View.CallRecordList
        Using dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
            ' Each subquery returns rows of (datatypeqty, quantity, sum, datatypechg): call
            ' records use 0 and 4, recurring 1 and 5, one-time 2 and 6, adjustments 3 and 7. The
            ' first PIVOT spreads quantity into columns [0] to [3], the second spreads charge into
            ' [4] to [7].
            Dim rawQuery = "select isnull(sum([0]), 0) as [Call Record Quantity], " &
                           "isnull(sum([4]), 0) as [Call Record Charges], " &
                           "isnull(sum([1]), 0) as [Recurring Quantity], " &
                           "isnull(sum([5]), 0) as [Recurring Charges], " &
                           "isnull(sum([2]), 0) as [One Time Quantity], " &
                           "isnull(sum([6]), 0) as [One Time Charges], " &
                           " isnull(sum([3]), 0) as [Adjustment Count], " &
                           "isnull(sum([7]), 0) as [Adjustment Total] from " &
                           "({0} union {1} union {2} union {3}) as p pivot " &
                           "( sum(quantity) for datatypeqty in ([0], [1], [2], [3])" & vbTab & ") as qtypvt " &
                           "pivot ( sum(charge) for datatypechg in ([4], [5], [6], [7]) ) as chgpvt"


            Dim daoRecurringCountCommandBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
            ' The recurring query counts rows and sums NumberOfUnits over the assigned list view,
            ' filtered by the shared search plus the True flag item.
            daoRecurringCountCommandBuilder.AddRawSQLText(String.Format("select 1 as datatypeqty, count(*) as quantity, sum({0}), 5 as datatypechg from {1}", equipmentRecurringAssignedListView.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.NumberOfUnits, False), equipmentRecurringAssignedListView.ViewName))
            daoRecurringCountCommandBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
            Dim dbRecurringCountCom As DbCommand = daoRecurringCountCommandBuilder.BuildDbCommand(True)
            ' The flag item is taken out again at once so it does not leak into the one-time
            ' query.
            searchGroup.Items.Remove(qtyAndCharge_Get_Count_Service_Table_Search_Item)

            ' The one-time query uses the same flag column with False and the "_1" name, so both
            ' flag values can be passed as separate parameters.
            qtyAndCharge_Get_Count_Service_Table_Search_Item = New Utilities.Search.Item(equipmentRecurringAssignedListView.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.OccursOnceAndFirstAppearanceInTable, False), "=", String.Format("{0}_1", equipmentRecurringAssignedListView.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.OccursOnceAndFirstAppearanceInTable, False)), False, DbType.Boolean, "", Utilities.Search.SimpleSqlFunctionType.None)
            searchGroup.AddItemToSearch(qtyAndCharge_Get_Count_Service_Table_Search_Item)

            Dim daoOneTimeCountCommandBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
            ' Same shape as the recurring query, tagged 2 and 6.
            daoOneTimeCountCommandBuilder.AddRawSQLText(String.Format("select 2 as datatypeqty, count(*) as quantity, sum({0}), 6 as datatypechg from {1}", equipmentRecurringAssignedListView.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.NumberOfUnits, False), equipmentRecurringAssignedListView.ViewName))
            daoOneTimeCountCommandBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
            Dim dbOneTimeCountCom As DbCommand = daoOneTimeCountCommandBuilder.BuildDbCommand(True)
            searchGroup.Items.Remove(qtyAndCharge_Get_Count_Service_Table_Search_Item)

            'rename the field name of the search group before used for getting the call record service records count
            RenameCallRecordSearchGroup(searchGroup)

            '*************** 5. START BUILDING COUNT OF ADJUSTMENTS ***************
            Dim daoAdjCountCommandBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
            ' Adjustments are counted and Adjustment_Amount is summed over the adjustment table,
            ' tagged 3 and 7.
            daoAdjCountCommandBuilder.AddRawSQLText(String.Format("select 3 as datatypeqty, count(*) as quantity, sum({0}), 7 as datatypechg from {1}", adjustmentSchema.Fn(Common.Schema.BillingAccountAdjustment.Fields.Adjustment_Amount, False), adjustmentSchema.TableName))
            daoAdjCountCommandBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)

            Dim dbAdjCountCom As DbCommand = daoAdjCountCommandBuilder.BuildDbCommand(True)
            searchGroup.Items.Remove(qtyAndCharge_Get_Count_Service_Table_Search_Item)

            'rename the field name of the search group before used for getting the call record service records count
            RenameCallRecordSearchGroup(searchGroup)

            '*************** 7. START BUILDING COUNT OF CALL RECORD SERVICE RECORDS ***************

            Dim daoCallRecordCountCommandBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
            ' Call records are counted and Charges is summed over the call record list view,
            ' tagged 0 and 4.
            daoCallRecordCountCommandBuilder.AddRawSQLText(String.Format("select 0 as datatypeqty, count(*) as quantity, sum({0}) as [Charge], 4 as datatypechg from {1}", callRecordListView.Fn(Common.Schema.View.CallRecordList.Fields.Charges, False), callRecordListView.ViewName))
            daoCallRecordCountCommandBuilder.AddWhereClauseFromSearchGroup(searchGroup, True)
            Dim dbCallRecordCountCom As DbCommand = daoCallRecordCountCommandBuilder.BuildDbCommand(True)
            Dim daoCommandBuilder As New DAOHelper.DAOCommandBuilder(dbHelper)
            ' The four command texts are placed into the pivot template in the order call records,
            ' recurring, one-time, adjustments, matching {0} to {3}.
            daoCommandBuilder.AddRawSQLText(String.Format(rawQuery, dbCallRecordCountCom.CommandText, dbRecurringCountCom.CommandText, dbOneTimeCountCom.CommandText, dbAdjCountCom.CommandText))

            Using totalsCommand = daoCommandBuilder.BuildDbCommand(True)
                ' All parameters of the recurring command are moved over. They are removed from
                ' their old command first, since providers such as SqlClient reject a parameter
                ' that already belongs to another command.
                Dim dbParameterOfDBCommand(dbRecurringCountCom.Parameters.Count - 1) As DbParameter
                dbRecurringCountCom.Parameters.CopyTo(dbParameterOfDBCommand, 0)
                dbRecurringCountCom.Parameters.Clear()
                totalsCommand.Parameters.AddRange(dbParameterOfDBCommand)
                ' From the call record command, every parameter whose name does not contain the
                ' EquipmentServicesRecurringCalledIn account GUID column is taken; nothing is
                ' taken from the adjustment command, so its text has to use only names supplied
                ' here.
                For dd As Integer = dbCallRecordCountCom.Parameters.Count - 1 To 0 Step -1
                    Dim parameter As DbParameter = dbCallRecordCountCom.Parameters.Item(dd)
                    dbCallRecordCountCom.Parameters.RemoveAt(dd)
                    If (Not parameter.ParameterName.Contains(callRecordListView.Fn(Common.Schema.View.CallRecordList.Fields.EquipmentServicesRecurringCalledIn_BillingAccount_GUID, False))) Then
                        totalsCommand.Parameters.Add(parameter)
                    End If
                Next
                ' From the one-time command, only one parameter whose name contains the flag
                ' column is taken, then the loop stops, so other parameters it shares by name with
                ' the recurring command are not added twice.
                For dd As Integer = dbOneTimeCountCom.Parameters.Count - 1 To 0 Step -1
                    Dim parameter As DbParameter = dbOneTimeCountCom.Parameters.Item(dd)
                    dbOneTimeCountCom.Parameters.RemoveAt(dd)
                    If (parameter.ParameterName.Contains(equipmentRecurringAssignedListView.Fn(Common.Schema.View.EquipmentServiceAssignedList.Fields.OccursOnceAndFirstAppearanceInTable, False))) Then
                        totalsCommand.Parameters.Add(parameter)
                        Exit For
                    End If
                Next

                ' Thanks to the ISNULL wrappers, the outer SELECT gives a single row even for
                ' categories with no data.
                Dim dtabResult As DataTable = dbHelper.FillDataTable(totalsCommand, "Totals", False, False)

                dtabResult.Columns.Add("TotalCharges", GetType(System.Decimal))
                dtabResult.Columns.Item("TotalCharges").Caption = "Total Charges"

                ' Billing Summary page, compute total charges on the fly.
                Dim dTotal As Decimal = CDec(dtabResult.Rows.Item(0)("Call Record Charges")) +
                                        CDec(dtabResult.Rows.Item(0)("Recurring Charges")) +
                                        CDec(dtabResult.Rows.Item(0)("One Time Charges")) +
                                        CDec(dtabResult.Rows.Item(0)("Adjustment Total"))

                dtabResult.Rows.Item(0)("TotalCharges") = dTotal

                'Set the format of the charge columns into currency format
                Common.Display.Properties.ColumnDataFormat(dtabResult.Columns("TotalCharges")) = DataFormat.Currency
                ' Only the charge columns and the total get currency format; the quantity and
                ' count columns keep their defaults.
                Common.Display.Properties.ColumnDataFormat(dtabResult.Columns("Call Record Charges")) = DataFormat.Currency
                Common.Display.Properties.ColumnDataFormat(dtabResult.Columns("Recurring Charges")) = DataFormat.Currency
                Common.Display.Properties.ColumnDataFormat(dtabResult.Columns("One Time Charges")) = DataFormat.Currency
                Common.Display.Properties.ColumnDataFormat(dtabResult.Columns("Adjustment Total")) = DataFormat.Currency

                Dim myDataSet As New DataSet
                myDataSet.Tables.Add(dtabResult)

                ' A new DataSet replaces anything that was already under "DataSet".
                modState.HashTable("DataSet") = myDataSet
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Runs the base select, then adds assignment status, an optional top phone number, account
    ''' balance details and the earliest pending status change to the same ModelState.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)

        MyBase.DoSelect(p_modelState)

        ' The order matters: Do_AccountType reads the DataSet that the base select has just
        ' filled.
        Do_IsAssigned(p_modelState)

        Dim ReturnTopPhoneNumber As Boolean
        ' The system setting "Return top Phone Number for Account" defaults to False, so the phone
        ' lookup runs only when the setting is enabled.
        Using oSetting = New Unique.CAIRS.Common.Helpers.DAOCore.Setting.System.LoadValueByName
            ' Set the return value
            ReturnTopPhoneNumber = oSetting.GetValueAsBoolean("Return top Phone Number for Account", False)
        End Using
        If ReturnTopPhoneNumber Then
            GetTopPhoneNumberForAccount(p_modelState)
        End If

        ' Do_AccountType returns 0 when no account row is loaded; a value matching neither
        ' Unofficial nor Official skips both balance selects.
        Dim accountType As Common.Schema.BillingAccount.Account_Type = CType(Do_AccountType(p_modelState), Common.Schema.BillingAccount.Account_Type)

        If accountType = Common.Schema.BillingAccount.Account_Type.Unofficial Then
            ' includes question and site info
            Dim sch2 As New Common.Schema.View.AccountBalanceUnofficialComplete
            ' One record (the 1 argument) from the complete balance view is selected for the
            ' account GUID field, with no ORDER BY.
            MyBase.DoSelectWithoutDisplay(p_modelState, sch2, sch2.Fn(View.AccountDaysPastDue.Fields.GUID, False), False, Nothing, 1, "*", Nothing, False)
        ElseIf accountType = Common.Schema.BillingAccount.Account_Type.Official Then
            Dim sch2 As New Common.Schema.View.AccountBalanceOfficialComplete
            MyBase.DoSelectWithoutDisplay(p_modelState, sch2, sch2.Fn(View.AccountDaysPastDue.Fields.GUID, False), False, Nothing, 1, "*", Nothing, False)
        End If

        ' Selects one record from the pending status change view ordered by FirstStepExecDate, so
        ' the earliest step comes back.
        Dim sch = New View.AccountsPendingStatusChange
        ' Do the base select, find the active record only
        MyBase.DoSelectWithoutDisplay(p_modelState, sch, sch.Fn(Schema.BillingAccount.Fields.GUID, False),
            False, " ORDER BY " & sch.FnAdditional(View.AccountsPendingStatusChange.AdditionalFields.FirstStepExecDate, False), 1, "*", Nothing, False)
    End Sub

    ''' <summary>
    ''' Marks the account as assigned when any organization, subscriber or site association exists;
    ''' checks stop at the first match, in that order.
    ''' </summary>
    Private Sub Do_IsAssigned(ByVal p_modelState As Utilities.ModelState)
        ' Set default value for isAssigned
        Dim isAssigned As Boolean = False

        If checkOrg(p_modelState) Then
            isAssigned = True
        Else
            If checkSub(p_modelState) Then
                isAssigned = True
            Else
                If checkSite(p_modelState) Then
                    isAssigned = True
                End If
            End If
        End If
        ' Add it to model state so we can add it to the dataset
        If isAssigned Then
            p_modelState.HashTable.Add("IsAssigned", isAssigned)
        End If

    End Sub

    ''' <summary>
    ''' Returns the raw Account_Type value of the first row of the billing account table in the
    ''' current DataSet, or 0 when that table or row is missing.
    ''' </summary>
    Private Function Do_AccountType(ByVal p_modelState As Utilities.ModelState) As Object
        ' A missing "DataSet" entry makes ds Nothing, and the Contains call below then throws.
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        If ds.Tables.Contains(Schema.BillingAccount.TblName) Then
            Dim dt As DataTable = ds.Tables(Schema.BillingAccount.TblName)
            If dt.Rows.Count > 0 Then
                Dim row As DataRow = dt.Rows(0)

                Return row(Schema.BillingAccount.Fields.Account_Type.ToString)

            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Counts organization association rows whose BillingAccountGUID equals the "GUID" entry and
    ''' returns True when the count is above zero.
    ''' </summary>
    Private Function checkOrg(ByVal p_modelState As Utilities.ModelState) As Boolean
        Dim dbHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim connection As DbConnection
        connection = dbHelper.DB.CreateConnection
        Dim comBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim subSchemaO As Schema.BillingAccountOrgAssoc = New Schema.BillingAccountOrgAssoc
        ' New Guid(String) throws FormatException when the value is not GUID text, and a missing
        ' key throws on ToString.
        Dim orgGuid As Guid = New Guid(p_modelState.HashTable("GUID").ToString)

        comBuilder.AddRawSQLText("SELECT COUNT(*) FROM " & subSchemaO.TableName)

        comBuilder.AddRawSQLText(" WHERE " & subSchemaO.Fn(Schema.BillingAccountOrgAssoc.Fields.BillingAccountGUID, False))

        ' The GUID is written into the SQL as quoted text rather than as a parameter.
        comBuilder.AddRawSQLText(" = '" & orgGuid.ToString & "'")

        Dim dbcom As DbCommand = comBuilder.BuildDbCommand(True)
        ' IsItDBNull.GetInteger converts the scalar COUNT result to an Integer for the comparison
        ' below.
        Dim result As Integer = IsItDBNull.GetInteger(dbHelper.DB.ExecuteScalar(dbcom))

        If result > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same check as checkOrg against the subscriber association table.
    ''' </summary>
    Private Function checkSub(ByVal p_modelState As Utilities.ModelState) As Boolean
        Dim dbHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim connection As DbConnection
        connection = dbHelper.DB.CreateConnection
        Dim comBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim subSchemaO As Schema.BillingAccountSubscriberAssoc = New Schema.BillingAccountSubscriberAssoc
        ' The value comes from the same "GUID" key that checkOrg uses, so all three checks test
        ' one account.
        Dim subGuid As Guid = New Guid(p_modelState.HashTable("GUID").ToString)

        comBuilder.AddRawSQLText("SELECT COUNT(*) FROM " & subSchemaO.TableName)

        comBuilder.AddRawSQLText(" WHERE " & subSchemaO.Fn(Schema.BillingAccountSubscriberAssoc.Fields.BillingAccountGUID, False))

        comBuilder.AddRawSQLText(" = '" & subGuid.ToString & "'")

        Dim dbcom As DbCommand = comBuilder.BuildDbCommand(True)
        Dim result As Integer = IsItDBNull.GetInteger(dbHelper.DB.ExecuteScalar(dbcom))

        If result > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same check as checkOrg against the site association table; it runs only when the
    ''' organization and subscriber checks both found nothing.
    ''' </summary>
    Private Function checkSite(ByVal p_modelState As Utilities.ModelState) As Boolean
        Dim dbHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim connection As DbConnection
        connection = dbHelper.DB.CreateConnection
        Dim comBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dbHelper)
        Dim subSchemaO As Schema.BillingAccountSiteAssoc = New Schema.BillingAccountSiteAssoc
        Dim siteGuid As Guid = New Guid(p_modelState.HashTable("GUID").ToString)

        comBuilder.AddRawSQLText("SELECT COUNT(*) FROM " & subSchemaO.TableName)

        comBuilder.AddRawSQLText(" WHERE " & subSchemaO.Fn(Schema.BillingAccountSiteAssoc.Fields.BillingAccountGUID, False))

        comBuilder.AddRawSQLText(" = '" & siteGuid.ToString & "'")

        Dim dbcom As DbCommand = comBuilder.BuildDbCommand(True)
        Dim result As Integer = IsItDBNull.GetInteger(dbHelper.DB.ExecuteScalar(dbcom))

        If result > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Adds the phone number, building and room of one SetManagementList row for the account under
    ''' "PhoneNumber", "Building" and "Room".
    ''' </summary>
    Private Sub GetTopPhoneNumberForAccount(p_modelState As Utilities.ModelState)
        Dim setMngListView As New Schema.View.SetManagementList

        'Get Account GUID
        Dim BillingAccountGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim searchItem As New Utilities.Search.Item(setMngListView.Fn(Schema.View.SetManagementList.Fields.AccountGUID, False), "=", BillingAccountGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None)

        'Get Phone Number
        Dim strColumns As String = setMngListView.Fn(View.SetManagementList.Fields.Number, False)
        'Get Building
        Dim strColumns2 As String = setMngListView.Fn(View.SetManagementList.Fields.Building, False)
        'Get Room
        Dim strColumns3 As String = setMngListView.Fn(View.SetManagementList.Fields.Room, False).ToString

        ' Only these three columns are selected, joined by commas into one column list.
        Dim finalColumnNames As String = strColumns & "," & strColumns2 & "," & strColumns3

        'Do the base select, find the active record only
        Dim DistinctFlag As Boolean = False
        Dim OnlyXRecords As Integer = 1

        ' No ORDER BY is passed, so the single returned row is whichever one the database returns
        ' first.
        Dim tblAcctBal0 As DataTable = MyBase.DoSelectWithoutDisplay(setMngListView.ViewName, searchItem, DistinctFlag, Nothing, OnlyXRecords, finalColumnNames, Nothing, False)

        ' With no matching row no keys are added; StringManip.ObjectToString converts each
        ' selected value to a string.
        If tblAcctBal0.Rows.Count > 0 Then
            Dim phoneNumber As String = StringManip.ObjectToString(tblAcctBal0.Rows(0)(strColumns))
            p_modelState.HashTable.Add("PhoneNumber", phoneNumber)

            Dim building As String = StringManip.ObjectToString(tblAcctBal0.Rows(0)(strColumns2))
            p_modelState.HashTable.Add("Building", building)

            Dim room As String = StringManip.ObjectToString(tblAcctBal0.Rows(0)(strColumns3))
            p_modelState.HashTable.Add("Room", room)

        End If

    End Sub

    ''' <summary>
    ''' Copies each billed assignment's Delete_Date into the linked account row's Billing_End_Date,
    ''' for rows whose end date is still null and whose assignment has a Delete_Date.
    ''' </summary>
    Private Sub UpdateBillingEndDate(ByVal p_modelState As Utilities.ModelState)
        Dim dbHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim connection As DbConnection
        connection = dbHelper.DB.CreateConnection
        Dim comBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dbHelper)

        Dim billAssignmentSchema As Schema.BilledAssignment = New Schema.BilledAssignment
        Dim billAssignmentAccountSchema = New Schema.BilledAssignmentAccounts

        ' The statement is UPDATE accounts SET Billing_End_Date = (assignment Delete_Date) WHERE
        ' Billing_End_Date IS NULL AND NOT (assignment Delete_Date) IS NULL, with both subqueries
        ' matched on the assignment GUID.
        comBuilder.AddRawSQLText("UPDATE " & billAssignmentAccountSchema.TableName)
        comBuilder.AddRawSQLText(" SET ")
        comBuilder.AddRawSQLText(billAssignmentAccountSchema.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_End_Date, False))
        comBuilder.AddRawSQLText("=(SELECT ")
        comBuilder.AddRawSQLText(billAssignmentSchema.Fn(Schema.BilledAssignment.Fields.Delete_Date, False))
        comBuilder.AddRawSQLText(" FROM ")
        comBuilder.AddRawSQLText(billAssignmentSchema.TableName)
        comBuilder.AddRawSQLText(" WHERE ")
        ' Qualified names (the True argument) are used in the subqueries so the outer table's
        ' column can be told apart from the inner table's.
        comBuilder.AddRawSQLText(billAssignmentAccountSchema.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGuid, True))
        comBuilder.AddRawSQLText("=")
        comBuilder.AddRawSQLText(billAssignmentSchema.Fn(Schema.BilledAssignment.Fields.GUID, True))
        comBuilder.AddRawSQLText(") WHERE ")
        comBuilder.AddRawSQLText(billAssignmentAccountSchema.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_End_Date, False))
        ' For example, a null end date linked to an assignment with a Delete_Date gets that date,
        ' while one linked to an assignment without a Delete_Date stays null.
        comBuilder.AddRawSQLText(" IS NULL AND NOT (SELECT ")
        comBuilder.AddRawSQLText(billAssignmentSchema.Fn(Schema.BilledAssignment.Fields.Delete_Date, False))
        comBuilder.AddRawSQLText(" FROM ")
        comBuilder.AddRawSQLText(billAssignmentSchema.TableName)
        comBuilder.AddRawSQLText(" WHERE ")
        comBuilder.AddRawSQLText(billAssignmentAccountSchema.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGuid, True))
        comBuilder.AddRawSQLText("=")
        comBuilder.AddRawSQLText(billAssignmentSchema.Fn(Schema.BilledAssignment.Fields.GUID, True))
        comBuilder.AddRawSQLText(") IS NULL")

        Dim dbCom As DbCommand = comBuilder.BuildDbCommand(True)

        Dim msgTaken As String
        ' Errors are caught and reported as text in the return message instead of being thrown to
        ' the caller.
        Try
            Dim count As Integer = dbHelper.DB.ExecuteNonQuery(dbCom)
            msgTaken = "Number of records affected = " & count
        Catch ex As Exception
            msgTaken = "The repair was not completed successfully." & vbNewLine & ex.ToString
        End Try

        ' Hashtable.Add throws if "ReturnMessage" already exists in the ModelState.
        p_modelState.HashTable.Add("ReturnMessage", msgTaken)
    End Sub

    ''' <summary>
    ''' Passes "FromDate" to AssociatedDynamicRecordsUtil.getBillingAccount and reports the count it
    ''' returns as the return message.
    ''' </summary>
    Private Sub UpdateCreateAssociatedDynamicRecords(ByVal p_modelState As Utilities.ModelState)
        Dim fromDate As Date = CDate(p_modelState.HashTable("FromDate"))
        Dim numRecordsAffected As Integer
        ' The utility is disposed by the Using block once the count has been read.
        Using mgr As New Framework.Account.Data.AssociatedDynamicRecordsUtil
            numRecordsAffected = mgr.getBillingAccount(fromDate)
        End Using
        ' The indexer overwrites any existing "ReturnMessage" instead of throwing as Add would.
        p_modelState.HashTable("ReturnMessage") = "Number of records affected = " & numRecordsAffected
    End Sub

    Private Sub ListNotes(ByVal p_modelState As Utilities.ModelState)
        ' Lists notes through the BillingAccountNotesView display key class.
        DoList(p_modelState, New Common.Display.Keys.BillingAccountNotesView.DisplayList, True)
    End Sub

    ''' <summary>
    ''' Before the standard delete, BillingEndDateManager.DeleteGenericTypeItem is called with the
    ''' billing account DTO type and the billed assignment association schema.
    ''' </summary>
    Protected Overloads Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        Dim billingAccountList As New List(Of Unique.DTO.Table.BillingAccount.DTOBasic)
        Dim billedAssignmentBACAssocSchema As New Unique.DTO.Table.BilledAssignmentBACAssoc.SchemaCustom

        Unique.Framework.BilledAssignment.Data.BillingEndDateManager.DeleteGenericTypeItem(Of Unique.DTO.Table.BillingAccount.DTOBasic, Unique.DTO.Table.BilledAssignmentBACAssoc.SchemaCustom)(p_ModelState, billingAccountList, billedAssignmentBACAssocSchema)

        ' The base delete runs only after the billing end date step returns; an exception there
        ' stops the delete.
        MyBase.DoDelete(p_ModelState)
    End Sub
End Class
