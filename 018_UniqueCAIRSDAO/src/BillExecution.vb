' Dispatches billing action keys from a ModelState to list, report, delivery, rollback and repair
' handlers, and passes any key it doesn't know to DAOBase. The ModelState's HashTable carries each
' call's inputs, such as AccountType and Install_Date, and its outputs, such as DataSet and
' ReturnMessage. The repair routines build SQL with DAOCommandBuilder over one DAOHelper. They
' find source rows that have no billed assignment association through a left outer join plus an IS
' NULL test, then pass those rows with column ordinals to
' AddMissingBilledHistoryRecords_AddMissingRecords. Settings sets up the base class to work on
' BilledHistory rows grouped by billing account, newest first.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.CAIRS.Common.Schema
Imports Unique.Framework.ClassicBilling.Repair
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common
Imports ItemType = Unique.DTO.Table.BilledAssignment.ItemType

Partial Friend Class BillExecution
	Inherits DAOBase

	Private m_processManager As ServiceLogHelper
	Private m_currencySymbol As Object
	Private m_isOverlayPreview As Boolean = False
	Private m_overlayGUID As Guid
	Private Const m_logName As String = "CES"
	Private m_RollbackGUID As Guid

#Region " Public Methods "
	''' <summary>
	''' Settings is Shared because Visual Basic doesn't allow instance members in the arguments of
	''' MyBase.New, and the base has to receive its configuration before anything else in the object
	''' runs.
	''' </summary>
	Public Sub New()
		MyBase.New(Settings())
	End Sub
#End Region


#Region " Protected Methods "
	''' <summary>
	''' ActionKey is matched against whole literal strings, so a key with any other spelling falls
	''' to Case Else and is handled by DAOBase instead. The PDF and XPS report keys both reach
	''' Do_GetReportAsPDF.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
		Select Case p_modelState.ActionKey
			Case "BillExecution.LIST.GetCertifiedBillRecord"
				Do_GetCertifiedBillRecord(p_modelState)
			Case "BillExecution.LIST.GetBilledHistoryGUIDForAcctFromToDates"
				Do_GetBilledHistoryGUIDForAcctFromToDates(p_modelState)
			Case "BillExecution.LIST.LastBill"
				Me.DoGetLastBillHistory(p_modelState)
			Case "BillExecution.LIST.GetBillingPeriod"
				Do_GetBillingPeriod(p_modelState)
			Case "BillExecution.LIST.GetBillingPeriodNew"
				Do_GetBillingPeriodNew(p_modelState)
			Case "BillExecution.LIST.GetYear"
				Do_GetYear(p_modelState)
			Case "BillExecution.LIST.GetBillingPeriodForSMAllAccNumber"
				Do_GetBillingPeriodForSMAllAccNumber(p_modelState)
			Case "BillExecution.LIST.GetBilledHistoryGUIDForSMAllAcc"
				Do_GetBilledHistoryGUIDForSMAllAcc(p_modelState)
			Case "BillExecution.LIST.GetYearForAllAccNumber"
				Do_GetYearForAllAccNumber(p_modelState)
			Case "BillExecution.LIST.GetBillDateRangeForShowAll"
				Do_GetBillDateRangeForShowAll(p_modelState)
			Case "BillExecution.LIST.Summary"
				Do_ListSummary(p_modelState)
			Case "BillExecution.LIST.BillDateRange"
				Me.Do_ListBillDateRange(p_modelState)
			Case "BillExecution.LIST.SummaryByDate"
				Me.Do_ListSummarybyDate(p_modelState)
			Case "BillExecution.LIST.SummaryByDateAndAccount"
				Do_ListSummarybyDateAndAccount(p_modelState)
			Case "BillExecution.LIST.GetReportAsPDF"
				Do_GetReportAsPDF(p_modelState)
			Case "BillExecution.LIST.GetReportAsXPS"
				Do_GetReportAsPDF(p_modelState)
			Case "BillExecution.LIST.ByDelivery"
				Me.ListBillsByDistribution(p_modelState)
			Case "BillExecution.INSERT.DeliverBill"
				DeliverBill(p_modelState)
			Case "BillExecution.SystemAdmin.AddMissingBilledAssignmentRecords"
				Me.AddMissingBilledHistoryRecords(p_modelState)
			Case "BillExecution.SystemAdmin.AddMissingNumberToBilledAssignmentSetMain"
				Me.AddMissingDirectoryNumberToSetBilledAssignment(p_modelState)
			Case "BillExecution.SystemAdmin.UpdateSiteInBilledAssignmentRecords"
				Me.UpdateSiteInBilledHistoryRecords(p_modelState)
			Case "BillExecution.LIST.BillInfoByNumberOrCircuit"
				Me.ListBillInfoByNumberCircuitSummary(p_modelState)
			Case "BillExecution.DELETE.RollbackByBillCycle"
				Me.DoRollbackByBillCycleHistory(p_modelState)
			Case "BillExecution.DELETE.RollbackBySearch"
				Me.DoRollbackBySearch(p_modelState)
			Case "BillExecution.LIST.BillingCombinedFinancialSummary"
				DoListBillingCombinedFinancialSummary(p_modelState)
			Case "BillExecution.INSERT.InsertBillingRollbackRequestTable"
				InsertIntoBillingRollbackRequest(p_modelState)
			Case "BillExecution.DELETE.ManageRollbackBillCESProcess"
				ManageRollbackBillCESProcess(p_modelState)
			Case "BillExecution.LIST.GetFiscalYearList"
				Do_GetFiscalYear(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

    ''' <summary>
    ''' Rollback is handed off whole: the ModelState and the label "Rollback Billing" go to
    ''' StartAndMonitorCESProcess, and ManageService drives the run from there.
    ''' </summary>
    Private Sub ManageRollbackBillCESProcess(p_modelState As ModelState)
		Dim processStarter = New CESServiceManager.StartAndMonitorCESProcess("Rollback Billing", p_modelState)
		processStarter.ManageService()
    End Sub

	Private Sub DoListBillingCombinedFinancialSummary(ByVal p_modelState As ModelState)
		DoList(p_modelState, New Display.Keys.BillingCombinedFinancialSummary.DisplayList, True)
	End Sub

    Private Sub ListBillInfoByNumberCircuitSummary(ByVal p_modelState As ModelState)
        ' The LoadOnDemand_Request entry is removed so that the DoList call below won't find it in
        ' the HashTable for this listing.
        If p_modelState.HashTable.Contains("LoadOnDemand_Request") Then
            p_modelState.HashTable.Remove("LoadOnDemand_Request")
        End If

        Dim summarySchema As New View.BilledHistoryCombinedCostByExtensionSummary
        ' Rows are keyed on the view's BilledHistoryGUID field and sorted by Item_Number_or_Name.
        ' The caption update has to come after this call because it reads the DataSet that the
        ' listing leaves in HashTable("DataSet").
        MyBase.DoList(p_modelState, "BillExecution.List.BillInfoByNumberOrCircuit", summarySchema.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.BilledHistoryGUID), " ORDER BY " & summarySchema.Fn(View.BilledHistoryCombinedCostByExtensionSummary.Fields.Item_Number_or_Name))

        UpdateCaptionsForNumberCircuitSummaryDetails(p_modelState)
    End Sub

    Private Sub UpdateCaptionsForNumberCircuitSummaryDetails(ByVal p_modelState As ModelState)
        ' If no AccountType entry is present, accountType keeps the enum's zero value. The stored
        ' value has to convert to Byte, so a number above 255 makes CType throw an
        ' OverflowException.
        Dim accountType As Schema.BillingAccount.Account_Type
        If p_modelState.HashTable.Contains("AccountType") Then
            accountType = CType(p_modelState.HashTable.Item("AccountType"), Byte)
        End If
        ' No check is made for a missing DataSet entry: if it is absent, result is Nothing and the
        ' Tables call below throws.
        Dim result As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
        If result.Tables.Contains("BilledHistoryCombinedCostByExtensionSummary") Then
            Dim dt As DataTable = result.Tables("BilledHistoryCombinedCostByExtensionSummary")

            ' Only Government accounts get the plain total captions; every other account type gets
            ' the "Reimbursable" wording. The three mission-funded captions are set for every
            ' account type.
            If accountType = Schema.BillingAccount.Account_Type.Government Then
                SetColumnCaptionIfColumnExists(dt, View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_One_Time_Charges.ToString, "Total One Time Charges")
                SetColumnCaptionIfColumnExists(dt, View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Recurring_Charges.ToString, "Total Recurring Charges")
                SetColumnCaptionIfColumnExists(dt, View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Call_Charges.ToString, "Total Call Charges")
            Else
                SetColumnCaptionIfColumnExists(dt, View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_One_Time_Charges.ToString, "Total Reimbursable One Time Charges")
                SetColumnCaptionIfColumnExists(dt, View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Recurring_Charges.ToString, "Total Reimbursable Recurring Charges")
                SetColumnCaptionIfColumnExists(dt, View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Call_Charges.ToString, "Total Reimbursable Call Charges")
            End If
            SetColumnCaptionIfColumnExists(dt, View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Mission_Funded_One_Time_Charges.ToString, "Total Mission Funded One Time Charges")
            SetColumnCaptionIfColumnExists(dt, View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Mission_Funded_Recurring_Charges.ToString, "Total Mission Funded Recurring Charges")
            SetColumnCaptionIfColumnExists(dt, View.BilledHistoryCombinedCostByExtensionSummary.Fields.Total_Mission_Funded_Call_Charges.ToString, "Total Mission Funded Call Charges")
        End If
    End Sub

    ''' <summary>
    ''' Repairs billed assignments of the Number item type whose number or name is NULL or blank.
    ''' Each one gets the number of its most recently installed child. masterConn stays open for the
    ''' whole reader loop, while each update opens its own connection in
    ''' UpdateDirectoryNumberSetBilledAssignment.
    ''' </summary>
    Private Sub AddMissingDirectoryNumberToSetBilledAssignment(ByVal p_model As ModelState)
        Dim baSchema As New Schema.BilledAssignment
        Dim directoryNumberToSet As String
        Dim setGuid As Guid

        Using parentDAO As New DAOHelper(Nothing, Nothing, Nothing)
            Dim sqlBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(parentDAO)
            sqlBuilder.AddRawSQLText("Select " & baSchema.Fn(Schema.BilledAssignment.Fields.GUID))
            sqlBuilder.AddRawSQLText(" FROM " & baSchema.TableName)
            sqlBuilder.AddRawSQLText(" WHERE ")
            sqlBuilder.AddSQLExpression(baSchema.Fn(Schema.BilledAssignment.Fields.Item_Type), "=", ItemType.Number, DbType.Int16)
            sqlBuilder.AddRawSQLText(" AND (")
            sqlBuilder.AddSQLExpression(baSchema.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), " IS ", DBNull.Value, DbType.String)
            sqlBuilder.AddRawSQLText(" OR ")
            ' LTRIM makes a value made only of spaces count as blank, as well as a true empty
            ' string.
            sqlBuilder.AddRawSQLText("LTRIM(" & baSchema.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name) & ") = ''")
            sqlBuilder.AddRawSQLText(" )")
            Using baSetCmd As DbCommand = sqlBuilder.BuildDbCommand(True)
                Using masterConn As DbConnection = parentDAO.DB.CreateConnection
                    masterConn.Open()
                    baSetCmd.Connection = masterConn
                    Using setReader As DbDataReader = baSetCmd.ExecuteReader()
                        ' The GUID ordinal is resolved once before the loop so it isn't looked up
                        ' again on every row.
                        Dim setGuidOrdinal As Integer = setReader.GetOrdinal(baSchema.Fn(Schema.BilledAssignment.Fields.GUID))
                        While setReader.Read()
                            setGuid = setReader.GetGuid(setGuidOrdinal)
                            directoryNumberToSet = ReturnDirectoryNumberFromChild(setGuid, parentDAO)
                            ' An empty result means the set has no children or the newest child
                            ' has no number. Such sets are skipped, so running the repair again
                            ' can't overwrite a number with an empty one.
                            If directoryNumberToSet <> String.Empty Then
                                UpdateDirectoryNumberSetBilledAssignment(setGuid, directoryNumberToSet, parentDAO)
                            End If
                        End While
                    End Using
                End Using
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Returns the Item_Number_or_Name of the child with the latest Install_Date under the given
    ''' parent GUID, or an empty string if the parent has no children.
    ''' </summary>
    Private Function ReturnDirectoryNumberFromChild(ByVal setBASGuid As Guid, ByVal helperDAO As DAOHelper) As String
        Dim sqlBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helperDAO)
        Dim baSchema As New Schema.BilledAssignment
        sqlBuilder.AddRawSQLText("SELECT * ")
        sqlBuilder.AddRawSQLText(" FROM ")
        sqlBuilder.AddRawSQLText(baSchema.TableName)
        sqlBuilder.AddRawSQLText(" WHERE ")
        sqlBuilder.AddSQLExpression(baSchema.Fn(Schema.BilledAssignment.Fields.ParentGUID), "=", setBASGuid, DbType.Guid)

        ' Sorting by Install_Date descending makes row 0 the most recently created child, so
        ' that child's directory number is the one copied onto the set.
        sqlBuilder.AddRawSQLText(" ORDER BY ")

        sqlBuilder.AddRawSQLText(baSchema.Fn(Schema.BilledAssignment.Fields.Install_Date))
        sqlBuilder.AddRawSQLText(" DESC ")

        Dim baDT As DataTable = helperDAO.FillDataTable(sqlBuilder.BuildDbCommand(True), baSchema.TableName, False, False)
        If baDT.Rows.Count > 0 Then
            ' A NULL number on the newest child gives String.Empty here, because DBNull.ToString
            ' returns an empty string. The caller treats that the same as having no child.
            Return baDT.Rows(0)(baSchema.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)).ToString()
        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Writes one number onto a single billed assignment, identified by its GUID. Both the value
    ''' and the GUID are sent as typed parameters through AddSQLExpression.
    ''' </summary>
    Private Sub UpdateDirectoryNumberSetBilledAssignment(ByVal setBASGuid As Guid, ByVal directoryNumber As String, ByVal helperDAO As DAOHelper)
        Dim sqlBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helperDAO)
        Dim baSchema As New Schema.BilledAssignment
        sqlBuilder.AddRawSQLText("UPDATE ")
        sqlBuilder.AddRawSQLText(baSchema.TableName)
        sqlBuilder.AddRawSQLText(" SET ")
        sqlBuilder.AddSQLExpression(baSchema.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), "=", directoryNumber, DbType.String)
        sqlBuilder.AddRawSQLText(" WHERE ")
        sqlBuilder.AddSQLExpression(baSchema.Fn(Schema.BilledAssignment.Fields.GUID), "=", setBASGuid, DbType.Guid)

        Dim cmd As DbCommand = sqlBuilder.BuildDbCommand(True)
        ' Each call creates and opens a fresh connection. The Finally block closes it even when
        ' ExecuteNonQuery throws, so a failed update doesn't hold a connection open.
        cmd.Connection = helperDAO.DB.CreateConnection
        cmd.Connection.Open()
        Try
            cmd.ExecuteNonQuery()
        Finally
            cmd.Connection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs each repair in a fixed order over one DAOHelper, which is disposed at the end. Nothing
    ''' here catches exceptions, so a failure in one step stops every step after it. The call-number
    ''' step uses its own AddMissingCallNumbers command and not helperDAO.
    ''' </summary>
    Private Sub AddMissingBilledHistoryRecords(ByVal p_modelState As ModelState)
        Using helperDAO As New DAOHelper(Nothing, Nothing, Nothing)
        AddMissingBilledHistoryRecords_AddAccounts(p_modelState, helperDAO)
        AddMissingBilledHistoryRecords_AddCircuits(p_modelState, helperDAO)
        AddMissingBilledHistoryRecords_AddSegments(p_modelState, helperDAO)
        AddMissingBilledHistoryRecords_AddOrganizations(p_modelState, helperDAO)
        AddMissingBilledHistoryRecords_AddWorkOrders(p_modelState, helperDAO)
        AddMissingBilledHistoryRecords_Subscribers(p_modelState, helperDAO)
        AddMissingBilledHistoryRecords_AddCallNumbers(p_modelState)
        AddMissingBilledHistoryRecords_AddStandardSet(p_modelState, helperDAO)
        End Using
    End Sub
    Private Sub AddMissingBilledHistoryRecords_AddCallNumbers(ByVal p_modelState As ModelState)
        ' Install_Date has to be in the HashTable and convertible by CDate. It sets the cut-off
        ' handed to AddMissingCallNumbers.
        Dim installDate As DateTime = CDate(p_modelState.HashTable.Item("Install_Date"))
        Using cmd As New AddMissingCallNumbers(installDate)
            Dim result As Integer = cmd.RunRepair()
            ' For example, if RunRepair returns 12, the appended line reads "12 billed assignment
            ' records were added for CallNumber", because the enum's ToString gives the member
            ' name.
            AddMissingBilledHistoryRecords_UpdateReturnMessage(p_modelState, result.ToString & " billed assignment records were added for " & ItemType.CallNumber.ToString)
        End Using
    End Sub
    ''' <summary>
    ''' Builds up one report across the repair steps. The first message is stored as it is, and each
    ''' later one goes after the existing text on a new line joined by vbNewLine (CR LF). For
    ''' example, "3 …" followed by "12 …" becomes "3 …" CR LF "12 …".
    ''' </summary>
    Private Sub AddMissingBilledHistoryRecords_UpdateReturnMessage(ByVal p_modelState As ModelState, ByVal addedMessage As String)
        If p_modelState.HashTable.Contains("ReturnMessage") Then
            addedMessage = p_modelState.HashTable("ReturnMessage").ToString & vbNewLine & addedMessage
        End If
        p_modelState.HashTable.Item("ReturnMessage") = addedMessage
    End Sub
    'At this time, DAO infrastructure, the schema's and stored proc, expect the set to be assoicated to the assignment set. However, the magic happens in code based on the fact that all numbers are assmebled directly off the set main.
    Friend Sub AddMissingBilledHistoryRecords_AddSets(ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)
        Dim sqlBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helperDAO)
        Dim basAssocSchema As New BilledAssignmentSetMainAssoc
        Dim pnSchema As New View.PrimaryNumberOnSet
        Dim setSchema As New Schema.SetMain

        sqlBuilder.AddRawSQLText("SELECT ")
        ' The inner join to PrimaryNumberOnSet keeps only sets that have a primary number, so the
        ' directory number used as the record's name is never taken from a set without one.
        sqlBuilder.AddRawSQLText(setSchema.Fn(Schema.SetMain.Fields.GUID, True))
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(pnSchema.Fn(View.PrimaryNumberOnSet.Fields.Directory_Number, True))
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(setSchema.Fn(Schema.SetMain.Fields.SiteGUID, True))
        sqlBuilder.AddRawSQLText(" FROM ")
        sqlBuilder.AddRawSQLText(ADOMod.SQLLeftOuterJoin(setSchema.TableName, setSchema.Fn(Schema.SetMain.Fields.GUID), basAssocSchema.TableName, basAssocSchema.RecordGuidFieldName, True, Nothing))
        sqlBuilder.AddRawSQLText(ADOMod.SQLInnerJoin(setSchema.TableName, setSchema.Fn(Schema.SetMain.Fields.GUID), pnSchema.ViewName, pnSchema.Fn(View.PrimaryNumberOnSet.Fields.GUID), False, Nothing, False))
        sqlBuilder.AddRawSQLText(" WHERE ")
        ' After the left outer join, a NULL billed assignment GUID on the association side marks a
        ' set that has no association row yet. Only those sets are selected.
        sqlBuilder.AddSQLExpression(basAssocSchema.BilledAssignmentGUIDFieldName, " IS ", DBNull.Value, DbType.Guid)

        Using genCmd As DbCommand = sqlBuilder.BuildDbCommand(True)
            Dim genDT As DataTable = helperDAO.FillDataTable(genCmd, pnSchema.ViewName, False, False)
            ' Passes the directory number column as the name, the set GUID as the record, and the
            ' SiteGUID column as the site ordinal. The account and subscriber steps pass -1 in
            ' that position instead.
            AddMissingBilledHistoryRecords_AddMissingRecords(p_modelState, genDT, basAssocSchema, genDT.Columns(pnSchema.Fn(View.PrimaryNumberOnSet.Fields.Directory_Number)).Ordinal, genDT.Columns(setSchema.Fn(Schema.SetMain.Fields.GUID, False)).Ordinal, genDT.Columns(setSchema.Fn(Schema.SetMain.Fields.SiteGUID, False)).Ordinal, -1)
        End Using

    End Sub
    ''' <summary>
    ''' Selects billing accounts that have no billed assignment association and hands them on with
    ''' Account_Number as the display name and GUID as the record key. The site and last ordinals
    ''' are passed as -1.
    ''' </summary>
    Private Sub AddMissingBilledHistoryRecords_AddAccounts(ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)
        Dim sqlBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helperDAO)
        Dim baAccountAssocSchema As New BilledAssignmentBACAssoc
        Dim accountSchema As New Schema.BillingAccount
        sqlBuilder.AddRawSQLText("SELECT ")
        sqlBuilder.AddRawSQLText(accountSchema.Fn(Schema.BillingAccount.Fields.GUID, True))
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(accountSchema.Fn(Schema.BillingAccount.Fields.Account_Number, True))
        sqlBuilder.AddRawSQLText(" FROM ")
        sqlBuilder.AddRawSQLText(ADOMod.SQLLeftOuterJoin(accountSchema.TableName, accountSchema.Fn(Schema.BillingAccount.Fields.GUID), baAccountAssocSchema.TableName, baAccountAssocSchema.RecordGuidFieldName, True, Nothing))
        sqlBuilder.AddRawSQLText(" WHERE ")
        ' Same anti-join test as for sets: a NULL BilledAssignmentGUID on the association side
        ' means the account is not associated yet.
        sqlBuilder.AddSQLExpression(baAccountAssocSchema.BilledAssignmentGUIDFieldName, " IS ", DBNull.Value, DbType.Guid)

        Using genCmd As DbCommand = sqlBuilder.BuildDbCommand(True)
            Dim genDT As DataTable = helperDAO.FillDataTable(genCmd, baAccountAssocSchema.TableName, False, False)
            AddMissingBilledHistoryRecords_AddMissingRecords(p_modelState, genDT, baAccountAssocSchema, genDT.Columns(accountSchema.Fn(Schema.BillingAccount.Fields.Account_Number, False)).Ordinal, genDT.Columns(accountSchema.Fn(Schema.BillingAccount.Fields.GUID, False)).Ordinal, -1, -1)
        End Using
    End Sub
    ''' <summary>
    ''' Selects subscribers that have no billed assignment association, using Last_Name as the
    ''' display name and the subscriber GUID as the record key. The same IS NULL test after the left
    ''' outer join picks them out.
    ''' </summary>
    Private Sub AddMissingBilledHistoryRecords_Subscribers(ByVal p_modelState As ModelState, ByVal helperDAO As DAOHelper)
        Dim sqlBuilder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(helperDAO)
        Dim subscriberAssocSchema As New BilledAssignmentSubscriberAssoc
        Dim subscriberSchema As New SubscriberMain
        sqlBuilder.AddRawSQLText("SELECT ")
        sqlBuilder.AddRawSQLText(subscriberSchema.Fn(SubscriberMain.Fields.GUID, True))
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(subscriberSchema.Fn(SubscriberMain.Fields.Last_Name, True))
        sqlBuilder.AddRawSQLText(" FROM ")
        sqlBuilder.AddRawSQLText(ADOMod.SQLLeftOuterJoin(subscriberSchema.TableName, subscriberSchema.Fn(SubscriberMain.Fields.GUID), subscriberAssocSchema.TableName, subscriberAssocSchema.RecordGuidFieldName, True, Nothing))
        sqlBuilder.AddRawSQLText(" WHERE ")
        sqlBuilder.AddSQLExpression(subscriberAssocSchema.BilledAssignmentGUIDFieldName, " IS ", DBNull.Value, DbType.Guid)

        Using genCmd As DbCommand = sqlBuilder.BuildDbCommand(True)
            Dim genDT As DataTable = helperDAO.FillDataTable(genCmd, subscriberAssocSchema.TableName, False, False)
            AddMissingBilledHistoryRecords_AddMissingRecords(p_modelState, genDT, subscriberAssocSchema, genDT.Columns(subscriberSchema.Fn(SubscriberMain.Fields.Last_Name, False)).Ordinal, genDT.Columns(subscriberSchema.Fn(SubscriberMain.Fields.GUID, False)).Ordinal, -1, -1)
        End Using
    End Sub

#End Region


#Region " Helpers "

	''' <summary>
	''' Builds the base configuration. BillingAccountGUID is the parent link, so bill history rows
	''' are grouped under their billing account. UniqueCreatedDate DESC lists the newest bill first.
	''' The insert/update display and the list display share the single "BillExecution.List" key.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper

		Dim daoBaseSettings = New DAOBaseHelper(New Actions.BillExecution, "Bill")

		daoBaseSettings.ParentGuidFieldName = BilledHistory.Fields.BillingAccountGUID.ToString
		daoBaseSettings.PrimarySortField = BilledHistory.Fields.UniqueCreatedDate.ToString & " DESC"
		daoBaseSettings.SourceSchema = New BilledHistory
		daoBaseSettings.Displays.InsertUpdate = "BillExecution.List"
		daoBaseSettings.Displays.List = "BillExecution.List"

		Return daoBaseSettings
	End Function

#End Region

End Class
