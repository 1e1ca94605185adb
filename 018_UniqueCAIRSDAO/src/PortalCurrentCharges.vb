' Serves the customer-portal queries for bill dates and charge totals, scoped to one billing
' period, one billing account or one subscriber. ManageCustomActionKey matches the model state's
' action key to a Do_ method. Each Do_ method reads its inputs from modelState.HashTable, has a
' paired Get function build a DbCommand with DAOCommandBuilder, runs it on the DB of a new
' DAOHelper, and writes the result back into the same HashTable. Row results go under "DataSet",
' while the two subscriber totals are stored as a Double under "DataVALUE". Nothing is kept
' between calls except the model state the caller passes in.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Search
Imports Unique.Utilities
Imports Unique.Utilities.dao
Imports Unique.Utilities.data
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Constants
Imports Unique.CAIRS.Common.Actions.File

''' <summary>
''' Ties the base DAO machinery to the PortalCurrentCharges action set and view; the custom action
''' keys below add the portal queries on top of whatever the base class handles.
''' </summary>
Public Class PortalCurrentCharges

  Inherits DAOBase

  Public Sub New()
    ' The settings come from a Shared function because instance members cannot be used while the
    ' base constructor is still being called.
    MyBase.New(Settings)
  End Sub

  Private Shared Function Settings() As DAOBaseHelper

    Dim returnValue As New DAOBaseHelper(New Common.Actions.PortalCurrentCharges, "Bill Total")
    ' The view's BilledHistoryGUID column is named as the parent GUID field, matching how the
    ' charge queries below key each row to a billed-history record.
    returnValue.ParentGuidFieldName = View.PortalCurrentCharges.Fields.BilledHistoryGUID.ToString
    returnValue.SourceSchema = New View.PortalCurrentCharges
    ' The insert/update display and the list display both use the same list display key.
    returnValue.Displays.InsertUpdate = "PortalCurrentCharges.List"
    returnValue.Displays.List = "PortalCurrentCharges.List"

    Return returnValue

  End Function
  ''' <summary>
  ''' Dispatches on the exact action-key text; any key not listed here falls through to the base
  ''' implementation.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
    Dim actionKey As String = p_modelState.ActionKey

    Select Case actionKey
      Case "PortalCurrentCharges.LIST.GetBillSummaryDate"
        Do_GetBillSummaryDate(p_modelState)
      Case "PortalCurrentCharges.LIST.GetAllPreviousCharges"
        Do_GetAllPreviousCharges(p_modelState)
      Case "PortalCurrentCharges.LIST.GetCurrentCharges"
        Do_GetCurrentCharges(p_modelState)
      Case "PortalCurrentCharges.LIST.GetAllPreviousChargesForSMAllAcc"
        Do_GetAllPreviousChargesForSMAllAcc(p_modelState)
      Case "PortalCurrentCharges.LIST.GetCurrentChargesForSMAllAcc"
        Do_GetCurrentChargesForSMAllAcc(p_modelState)
      Case "PortalCurrentCharges.LIST.GetCurrentsChargesForShowAll"
        Do_GetCurrentsChargesForShowAll(p_modelState)
      Case "PortalCurrentCharges.LIST.GetBillSummaryDateForShowAll"
        Do_GetBillSummaryDateForShowAll(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

#Region "GET BILL SUMMARY DATE"

  ''' <summary>
  ''' Loads the formatted from, to and due dates of one billed-history row. The GUID arrives under
  ''' "BillingPeriodGUID"; a missing or malformed value fails in ToString or the Guid constructor
  ''' before any query is built.
  ''' </summary>
  Private Sub Do_GetBillSummaryDate(modelState As ModelState)

    Dim daoHelper As New DAOHelper
    Dim dbCommand As DbCommand
    Dim dataSet As DataSet
    Dim billedHistoryGuid As Guid = New Guid(modelState.HashTable("BillingPeriodGUID").ToString)

    dbCommand = GetBillFromDate(daoHelper, billedHistoryGuid)
    dataSet = daoHelper.DB.ExecuteDataSet(dbCommand)
    ' Callers read the query result from the "DataSet" key of the same model state.
    modelState.HashTable.Add("DataSet", dataSet)


  End Sub

  ''' <summary>
  ''' Builds a SELECT of the three dates as text from the BilledHistory table, filtered on that
  ''' table's GUID column.
  ''' </summary>
  Private Function GetBillFromDate(ByVal daoHelper As DAOHelper, ByVal billedHistoryGuid As Guid) As DbCommand

    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)

    Dim billedHistory As New Schema.BilledHistory

    'Select
    '******************************
    cmdBuilder.AddRawSQLText("SELECT CONVERT(VARCHAR(25),")
    ' SQL Server CONVERT style 7 renders the date as an abbreviated month, a day and a two-digit
    ' year, so the dataset holds display strings rather than date values.
    cmdBuilder.AddRawSQLText(billedHistory.Fn(billedHistory.Fields.Bill_From_Date) & ",7) AS BillFromDate ")
    ' The comma separates this column from the next; DueDate is the last column and is followed
    ' directly by FROM, so it gets none.
    cmdBuilder.AddCommaToSQLText()

    cmdBuilder.AddRawSQLText(" CONVERT(VARCHAR(25),")
    cmdBuilder.AddRawSQLText(billedHistory.Fn(billedHistory.Fields.Bill_To_Date) & ",7) As BillToDate ")
    cmdBuilder.AddCommaToSQLText()

    cmdBuilder.AddRawSQLText(" CONVERT(VARCHAR(25),")
    cmdBuilder.AddRawSQLText(billedHistory.Fn(billedHistory.Fields.Due_Date) & ",7) As DueDate ")

    'Part of sql statement
    '******************************
    cmdBuilder.AddRawSQLText(" FROM " & billedHistory.TableName & " WHERE ")

    'WHERE:
    '******************************
    cmdBuilder.AddSQLExpression(billedHistory.Fn(billedHistory.Fields.GUID), " = ", billedHistory.Fn(billedHistory.Fields.GUID), billedHistoryGuid, DbType.Guid, True)

    Return cmdBuilder.BuildDbCommand()

  End Function

#End Region

#Region "GET BILL SUMMARY DATE FOR SHOW ALL"

  ''' <summary>
  ''' Returns the same date columns as Do_GetBillSummaryDate, but finds the billed period from the
  ''' account GUID plus the exact from and to dates instead of a billed-history GUID.
  ''' </summary>
  Private Sub Do_GetBillSummaryDateForShowAll(modelState As ModelState)

    Dim daoHelper As New DAOHelper
    Dim dbCommand As DbCommand
    Dim dataSet As DataSet
    Dim billingaccountGuid As Guid = New Guid(modelState.HashTable("AccountGUID").ToString)
    ' CDate accepts either a Date or a date string parsed in the current culture; a value it
    ' cannot convert raises an exception before the query is built.
    Dim billFromDate As Date = CDate(modelState.HashTable("FromDate"))
    Dim billToDate As Date = CDate(modelState.HashTable("ToDate"))

    dbCommand = GetBillSummaryDateForShowAll(daoHelper, billingaccountGuid, billFromDate, billToDate)
    dataSet = daoHelper.DB.ExecuteDataSet(dbCommand)
    modelState.HashTable.Add("DataSet", dataSet)

  End Sub

  ''' <summary>
  ''' The join to BillingAccount lets the filter name the account GUID. Every billed-history row of
  ''' that account whose from and to dates both match exactly is returned, so a duplicated period
  ''' yields more than one row.
  ''' </summary>
  Private Function GetBillSummaryDateForShowAll(ByVal daoHelper As DAOHelper, ByVal billingAccountGuid As Guid, billFromDate As Date, billToDate As Date) As DbCommand

    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)

    Dim billedHistory As New Schema.BilledHistory
    Dim billingAccount As New Schema.BillingAccount

    'Select
    '******************************
    cmdBuilder.AddRawSQLText("SELECT CONVERT(VARCHAR(25),")
    cmdBuilder.AddRawSQLText(billedHistory.Fn(billedHistory.Fields.Bill_From_Date) & ",7) AS BillFromDate ")
    cmdBuilder.AddCommaToSQLText()

    cmdBuilder.AddRawSQLText(" CONVERT(VARCHAR(25),")
    cmdBuilder.AddRawSQLText(billedHistory.Fn(billedHistory.Fields.Bill_To_Date) & ",7) As BillToDate ")
    cmdBuilder.AddCommaToSQLText()

    cmdBuilder.AddRawSQLText(" CONVERT(VARCHAR(25),")
    cmdBuilder.AddRawSQLText(billedHistory.Fn(billedHistory.Fields.Due_Date) & ",7) As DueDate ")

    'Part of sql statement
    '******************************
    cmdBuilder.AddRawSQLText(" FROM " & billedHistory.TableName & " INNER JOIN ")
    cmdBuilder.AddRawSQLText(billingAccount.TableName & " ON ")
    cmdBuilder.AddRawSQLText(billingAccount.Fn(billingAccount.Fields.GUID, True) & " = " & billedHistory.Fn(billedHistory.Fields.BillingAccountGUID, True))

    'WHERE:
    '******************************
    cmdBuilder.AddRawSQLText(" WHERE ")

    cmdBuilder.AddSQLExpression(billingAccount.Fn(billingAccount.Fields.GUID, True), " = ", billingAccount.Fn(billingAccount.Fields.GUID), billingAccountGuid, DbType.Guid, True)
    cmdBuilder.AddRawSQLText(" AND ")
    ' Equality against a DateTime parameter means a stored value that carries a time of day will
    ' not match a date-only input.
    cmdBuilder.AddSQLExpression(billedHistory.Fn(billedHistory.Fields.Bill_From_Date, True), " = ", billedHistory.Fn(billedHistory.Fields.Bill_From_Date), billFromDate, DbType.DateTime, True)
    cmdBuilder.AddRawSQLText(" AND ")
    cmdBuilder.AddSQLExpression(billedHistory.Fn(billedHistory.Fields.Bill_To_Date, True), " = ", billedHistory.Fn(billedHistory.Fields.Bill_To_Date), billToDate, DbType.DateTime, True)

    Return cmdBuilder.BuildDbCommand()

  End Function

#End Region

#Region "GET ALL PREVIOUS MONTH CHARGES"
  ''' <summary>
  ''' Returns the period GUID and the summed charges for every billed period of the account that
  ''' began strictly before FromDate.
  ''' </summary>
  Private Sub Do_GetAllPreviousCharges(modelState As ModelState)

    Dim daoHelper As New DAOHelper
    Dim dbCommand As DbCommand
    Dim dataSet As DataSet
    Dim billingAccountGuid As Guid = New Guid(modelState.HashTable("AccountGUID").ToString)
    Dim billFromDate As Date = CDate(modelState.HashTable("FromDate").ToString)


    dbCommand = GetPreviousCharges(daoHelper, billingAccountGuid, billFromDate)
    dataSet = daoHelper.DB.ExecuteDataSet(dbCommand)
    modelState.HashTable.Add("DataSet", dataSet)


  End Sub

  Private Function GetPreviousCharges(ByVal daoHelper As DAOHelper, ByVal billingAccountGuid As Guid, ByVal billFromDate As Date) As DbCommand

    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim chargesView As New View.PortalCurrentCharges
    Dim billedHistory As New Schema.BilledHistory
    Dim billingAccount As New Schema.BillingAccount

    'Select
    '******************************
    cmdBuilder.AddRawSQLText("SELECT ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.BilledHistoryGUID, True))
    cmdBuilder.AddCommaToSQLText()
    ' The three charge columns are added in SQL under the alias TotalCharges. For example, call
    ' 12.50 + one-time 0 + recurring 30 gives 42.50. In SQL, a NULL in any one of the three makes
    ' that row's sum NULL.
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.Total_Call_Charge, True) & " + ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.Total_OneTime_Charge, True) & " + ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.Total_Recurring_Charge, True) & " AS TotalCharges ")

    'Part of sql statement
    '******************************
    cmdBuilder.AddRawSQLText(" FROM " & chargesView.ViewName)
    cmdBuilder.AddRawSQLText(" INNER JOIN " & billedHistory.TableName)
    ' The view reaches BillingAccount through BilledHistory, because the account filter is applied
    ' to the BillingAccount GUID rather than to a column of the view.
    cmdBuilder.AddRawSQLText(" ON " & chargesView.Fn(chargesView.Fields.BilledHistoryGUID, False) & " = " & billedHistory.Fn(billedHistory.Fields.GUID, True))
    cmdBuilder.AddRawSQLText(" INNER JOIN " & billingAccount.TableName)
    cmdBuilder.AddRawSQLText(" ON " & billingAccount.Fn(billingAccount.Fields.GUID, True) & " = " & billedHistory.Fn(billedHistory.Fields.BillingAccountGUID, True))

    'WHERE:
    '******************************
    cmdBuilder.AddRawSQLText(" WHERE ")
    ' Strict less-than leaves out the period that starts exactly on FromDate, so that period is
    ' not counted among the previous charges.
    cmdBuilder.AddSQLExpression(billedHistory.Fn(billedHistory.Fields.Bill_From_Date, True), " < ", billedHistory.Fn(billedHistory.Fields.Bill_From_Date), billFromDate, DbType.DateTime, True)
    cmdBuilder.AddRawSQLText(" AND ")
    cmdBuilder.AddSQLExpression(billingAccount.Fn(billingAccount.Fields.GUID, True), " = ", billingAccount.Fn(billingAccount.Fields.GUID), billingAccountGuid, DbType.Guid, True)


    Return cmdBuilder.BuildDbCommand()

  End Function

#End Region

#Region "GET ALL PREVIOUS MONTH CHARGES FOR SHOW ALL IN SM ACCOUNT VIEW"
  ''' <summary>
  ''' Reads one charge total for a subscriber from the PortalTCOPreviousCharge view, keeping only
  ''' rows whose bill start date falls before FromDate.
  ''' </summary>
  Private Sub Do_GetAllPreviousChargesForSMAllAcc(modelState As ModelState)

    Dim daoHelper As New DAOHelper
    Dim dbCommand As DbCommand
    Dim data As Double
    Dim subscriberGuid As Guid = New Guid(modelState.HashTable("SubscriberGUID").ToString)
    Dim billFromDate As Date = CDate(modelState.HashTable("FromDate").ToString)

    dbCommand = GetPreviousChargesForSMAllAcc(daoHelper, subscriberGuid, billFromDate)
    data = Convert.ToDouble(daoHelper.DB.ExecuteScalar(dbCommand))
    ' The scalar goes under "DataVALUE", not "DataSet", so callers of the two SM actions read a
    ' Double rather than a table.
    modelState.HashTable.Add("DataVALUE", data)

  End Sub

  Private Function GetPreviousChargesForSMAllAcc(ByVal daoHelper As DAOHelper, ByVal subscriberGuid As Guid, ByVal billFromDate As Date) As DbCommand

    Dim chargesView As New View.PortalTCOPreviousCharge
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)

    'Select
    '******************************
    cmdBuilder.AddRawSQLText("SELECT ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.TotalCharges))

    'Part of sql statement
    '******************************
    cmdBuilder.AddRawSQLText(" FROM ")
    cmdBuilder.AddRawSQLText(chargesView.ViewName)

    'WHERE:
    '******************************
    Dim parentGroup As New Search.Group(Search.SearchOperator.[AND])
    parentGroup.AddItemToSearch(New Search.Item(chargesView.Fn(View.PortalTCOPreviousCharge.Fields.Bill_From_Date), "<", billFromDate, DbType.DateTime))
    parentGroup.AddItemToSearch(New Search.Item(chargesView.Fn(chargesView.Fields.SubscriberGUID), "=", subscriberGuid, DbType.Guid))
    cmdBuilder.AddWhereClauseFromSearchGroup(parentGroup)

    Dim returnValue As DbCommand = cmdBuilder.BuildDbCommand()

    Return returnValue

  End Function
#End Region

#Region "Get ALL MONTH CHARGES"
  ''' <summary>
  ''' Returns the period GUID and the combined charges for the billed-history row named by
  ''' "BillingPeriodGUID". The alias here is TotalCurrentCharges rather than TotalCharges, and
  ''' callers must read that name.
  ''' </summary>
  Private Sub Do_GetCurrentCharges(modelState As ModelState)

    Dim daoHelper As New DAOHelper
    Dim dbCommand As DbCommand
    Dim dataSet As DataSet
    Dim billedHistoryGuid As Guid = New Guid(modelState.HashTable("BillingPeriodGUID").ToString)

    dbCommand = GetCurrentCharges(daoHelper, billedHistoryGuid)
    dataSet = daoHelper.DB.ExecuteDataSet(dbCommand)
    modelState.HashTable.Add("DataSet", dataSet)


  End Sub

  Private Function GetCurrentCharges(ByVal daoHelper As DAOHelper, ByVal billedHistoryGuid As Guid) As DbCommand

    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim chargesView As New View.PortalCurrentCharges
    Dim billedHistory As New Schema.BilledHistory

    'Select
    '******************************
    cmdBuilder.AddRawSQLText("SELECT ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.BilledHistoryGUID, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.Total_Call_Charge, True) & " + ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.Total_OneTime_Charge, True) & " + ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.Total_Recurring_Charge, True) & " AS TotalCurrentCharges ")

    'Part of sql statement
    '******************************
    cmdBuilder.AddRawSQLText(" FROM " & chargesView.ViewName)
    cmdBuilder.AddRawSQLText(" INNER JOIN " & billedHistory.TableName)
    cmdBuilder.AddRawSQLText(" ON ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.BilledHistoryGUID, True) & " = " & billedHistory.Fn(billedHistory.Fields.GUID, True))


    'WHERE:
    '******************************
    cmdBuilder.AddRawSQLText(" WHERE ")
    cmdBuilder.AddSQLExpression(billedHistory.Fn(billedHistory.Fields.GUID, True), " = ", billedHistory.Fn(billedHistory.Fields.GUID), billedHistoryGuid, DbType.Guid, True)


    Return cmdBuilder.BuildDbCommand()

  End Function

#End Region

#Region "GET ALL MONTH CHARGES FOR SHOW ALL"
  ''' <summary>
  ''' Works like Do_GetAllPreviousChargesForSMAllAcc on the same view, but takes both FromDate and
  ''' ToDate to select the subscriber's current period instead of the earlier ones.
  ''' </summary>
  Private Sub Do_GetCurrentChargesForSMAllAcc(modelState As ModelState)

    Dim daoHelper As New DAOHelper
    Dim dbCommand As DbCommand
    Dim data As Double
    Dim subscriberGuid As Guid = New Guid(modelState.HashTable("SubscriberGUID").ToString)
    Dim billFromDate As Date = CDate(modelState.HashTable("FromDate").ToString)
    Dim billToDate As Date = CDate(modelState.HashTable("ToDate").ToString)

    dbCommand = GetCurrentChargesForSMAllAcc(daoHelper, subscriberGuid, billFromDate, billToDate)
    data = Convert.ToDouble(daoHelper.DB.ExecuteScalar(dbCommand))
    modelState.HashTable.Add("DataVALUE", data)

  End Sub

  Private Function GetCurrentChargesForSMAllAcc(ByVal daoHelper As DAOHelper, ByVal subscriberGuid As Guid, ByVal billFromDate As Date, ByVal billToDate As Date) As DbCommand

    Dim chargesView As New View.PortalTCOPreviousCharge
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)

    'Select
    '******************************
    cmdBuilder.AddRawSQLText("SELECT ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.TotalCharges))

    'Part of sql statement
    '******************************
    cmdBuilder.AddRawSQLText(" FROM ")
    cmdBuilder.AddRawSQLText(chargesView.ViewName)

    'WHERE:
    '******************************
    Dim parentGroup As New Search.Group(Search.SearchOperator.[AND])
    ' Exact equality picks the period starting on FromDate. With the next condition, that start
    ' must also be no later than ToDate; for example, FromDate on the 1st and ToDate on the 30th
    ' keep a row that starts on the 1st.
    parentGroup.AddItemToSearch(New Search.Item(chargesView.Fn(View.PortalTCOPreviousCharge.Fields.Bill_From_Date), "=", billFromDate, DbType.DateTime))
    ' The view has no end date column: the period's start must lie on or before the given end.
    parentGroup.AddItemToSearch(New Search.Item(chargesView.Fn(View.PortalTCOPreviousCharge.Fields.Bill_From_Date), "<=", billToDate, DbType.DateTime))
    parentGroup.AddItemToSearch(New Search.Item(chargesView.Fn(chargesView.Fields.SubscriberGUID), "=", subscriberGuid, DbType.Guid))
    cmdBuilder.AddWhereClauseFromSearchGroup(parentGroup)

    Dim returnValue As DbCommand = cmdBuilder.BuildDbCommand()

    Return returnValue

  End Function

#End Region

#Region "GET ALL MONTH CHARGES FOR SHOW ALL"
  ''' <summary>
  ''' Account-wide variant of Do_GetCurrentCharges: the period is identified by the account GUID
  ''' plus exact from and to dates, and the output columns and alias match GetCurrentCharges.
  ''' </summary>
  Private Sub Do_GetCurrentsChargesForShowAll(modelState As ModelState)

    Dim daoHelper As New DAOHelper
    Dim dbCommand As DbCommand
    Dim dataSet As DataSet
    Dim billingAccountGuid As Guid = New Guid(modelState.HashTable("AccountGUID").ToString)
    Dim billFromDate As Date = CDate(modelState.HashTable("FromDate"))
    Dim billToDate As Date = CDate(modelState.HashTable("ToDate"))

    dbCommand = GetCurrentChargesForShowAll(daoHelper, billingAccountGuid, billFromDate, billToDate)
    dataSet = daoHelper.DB.ExecuteDataSet(dbCommand)
    modelState.HashTable.Add("DataSet", dataSet)


  End Sub

  ''' <summary>
  ''' Joins the view to BilledHistory and then to BillingAccount, so that the account GUID,
  ''' from-date and to-date filters can all be applied; the SELECT part is the same as in
  ''' GetCurrentCharges.
  ''' </summary>
  Private Function GetCurrentChargesForShowAll(ByVal daoHelper As DAOHelper, ByVal billingAccountGuid As Guid, billFromDate As Date, billToDate As Date) As DbCommand

    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim chargesView As New View.PortalCurrentCharges
    Dim billedHistory As New Schema.BilledHistory
    Dim billingAccount As New Schema.BillingAccount

    'Select
    '******************************
    cmdBuilder.AddRawSQLText("SELECT ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.BilledHistoryGUID, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.Total_Call_Charge, True) & " + ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.Total_OneTime_Charge, True) & " + ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.Total_Recurring_Charge, True) & " AS TotalCurrentCharges ")

    'Part of sql statement
    '******************************
    cmdBuilder.AddRawSQLText(" FROM " & chargesView.ViewName)
    cmdBuilder.AddRawSQLText(" INNER JOIN " & billedHistory.TableName)
    cmdBuilder.AddRawSQLText(" ON ")
    cmdBuilder.AddRawSQLText(chargesView.Fn(chargesView.Fields.BilledHistoryGUID, True) & " = " & billedHistory.Fn(billedHistory.Fields.GUID, True))
    cmdBuilder.AddRawSQLText(" INNER JOIN " & billingAccount.TableName)
    cmdBuilder.AddRawSQLText(" ON ")
    cmdBuilder.AddRawSQLText(billedHistory.Fn(billedHistory.Fields.BillingAccountGUID, True) & " = " & billingAccount.Fn(billingAccount.Fields.GUID, True))

    'WHERE:
    '******************************
    cmdBuilder.AddRawSQLText(" WHERE ")
    cmdBuilder.AddSQLExpression(billingAccount.Fn(billingAccount.Fields.GUID, True), " = ", billingAccount.Fn(billingAccount.Fields.GUID), billingAccountGuid, DbType.Guid, True)
    cmdBuilder.AddRawSQLText(" AND ")
    cmdBuilder.AddSQLExpression(billedHistory.Fn(billedHistory.Fields.Bill_From_Date, True), " = ", billedHistory.Fn(billedHistory.Fields.Bill_From_Date), billFromDate, DbType.DateTime, True)
    cmdBuilder.AddRawSQLText(" AND ")
    cmdBuilder.AddSQLExpression(billedHistory.Fn(billedHistory.Fields.Bill_To_Date, True), " = ", billedHistory.Fn(billedHistory.Fields.Bill_To_Date), billToDate, DbType.DateTime, True)

    Return cmdBuilder.BuildDbCommand()

  End Function

#End Region

End Class
