' Reads and writes billing account funding (payment) records and answers the payment-history
' queries built on them. The constructor passes a shared settings object to the DAOBase parent,
' and ManageCustomActionKey routes custom action keys to private query routines. Each query
' routine reads its inputs from the model state's HashTable, builds a command with
' DAOCommandBuilder and puts the result back under "DataSet", "GUID" or "DataVALUE". When the "Use
' Enhanced Customer Codes" setting is on, insert, update and delete first change the allotment on
' the account's funded-program association rows. If that adjustment throws, the base save never
' runs.
Imports Unique.CAIRS.Common.Display.DisplayBuilderHelper
Imports Unique.Framework.SystemSetting
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Binding.ADONet.Properties
Imports Unique.CoreBase.DAOBase
Imports Unique.Utilities.Search
Imports System.Data.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Helpers.Table.Billing
Imports Unique.DTO.Table

''' <summary>
''' Data-access object for funding rows. Standard list, insert, update and delete come from DAOBase,
''' and the payment queries are handled here.
''' </summary>
Public Class BillingAccountFunding
  Inherits DAOBase

  ''' <summary>
  ''' Settings() is Shared because the base constructor needs the helper before any instance member
  ''' can be used.
  ''' </summary>
  Public Sub New()
    MyBase.New(Settings())
  End Sub

  ''' <summary>
  ''' Builds the DAOBaseHelper that tells the base class which action, schema and displays to use.
  ''' The display names set here are the ones the base list and insert/update operations use.
  ''' </summary>
  Private Shared Function Settings() As DAOBaseHelper
    Dim result As New DAOBaseHelper(New Common.Actions.BillingAccountFunding, "Billing Account Funding")

    With result
      ' Funding rows are tied to their parent billing account through BillingAccountGUID.
      .ParentGuidFieldName = Schema.BillingAccountFunding.Fields.BillingAccountGUID.ToString

      ' Base lists sort by service period start unless a caller gives another order.
      .PrimarySortField = Schema.BillingAccountFunding.Fields.ServicePeriodStart.ToString

      .SourceSchema = New Schema.BillingAccountFunding()
      .Displays.InsertUpdate = "BillingAccountFunding.InsertUpdate"
      .Displays.List = "BillingAccountFunding.List"
    End With

    Return result
  End Function

  ''' <summary>
  ''' Dispatches custom action keys to the handlers below by exact string match. Any key not listed
  ''' falls through to the base class, so a key with a typo is handled, or rejected, by DAOBase
  ''' rather than here.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
    Select Case p_modelState.ActionKey
      Case "BillingAccountFunding.LIST.GetAllPreviousPayments"
        Do_GetAllPreviouspayments(p_modelState)
      Case "BillingAccountFunding.LIST.GetLastRecord"
        Do_GetLastRecord(p_modelState)
      Case "BillingAccountFunding.LIST.GetPaymentHistory"
        Do_GetPaymentHistory(p_modelState)
      Case "BillingAccountFunding.LIST.GetAllPreviousPaymentsForSMAllAcc"
        Do_GetAllPreviousPaymentsForSMAllAcc(p_modelState)
      Case "BillingAccountFunding.LIST.GetAmountPaidForSelectedBillingPeriod"
        Do_GetAmountPaidForSelectedBillingPeriod(p_modelState)
      Case "BillingAccountFunding.LIST.GetPaymentHistoryForAllAccNumber"
        Do_GetPaymentHistoryForAllAccNumber(p_modelState)
      Case "BillingAccountFunding.LIST.GetPaymentHistoryForShowAll"
        Do_GetPaymentHistoryForShowAll(p_modelState)
      Case "BillingAccountFunding.LIST.GetAllPreviousPaymentsForShowAll"
        Do_GetAllPreviousPaymentsForShowAll(p_modelState)
      Case "BillingAccountFunding.LIST.Summary"
        DoSummaryList(p_modelState)
      Case "BillingAccountFunding.LIST.PaymentSummary"
        ' Payment summary reuses the base list with the summary display and no parent filter,
        ' newest received date first.
        DoList(p_modelState, "BillingAccountFunding.List.Summary", Nothing, " Order By " & Common.Schema.View.BillingAccountFundingList.Fields.Received_Date.ToString & " DESC")
      Case "BillingAccountFunding.LIST.ForBill"
        DoListForBill(p_modelState)

      ' Unknown keys keep the base behaviour.
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

#Region " List "

  ''' <summary>
  ''' Runs the base list, then also puts the start date of the first billing cycle plan into the
  ''' HashTable as "BillingStartDate" for the display layer.
  ''' </summary>
  Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
    MyBase.DoList(p_modelState)

    ' Set some values
    Dim billingSettings As New DynamicBilling.BillingSettings()
    Dim fvc As Unique.CAIRS.Common.Helpers.Table.Billing.CyclePlan.FieldValueClass = billingSettings.Plan.GetFirstPlan
    p_modelState.HashTable("BillingStartDate") = fvc.FromDate
  End Sub

  ''' <summary>
  ''' When enhanced customer codes are on, the allotment is adjusted by the change in net payment
  ''' before the row is saved. A DataException from the adjustment stops the save.
  ''' </summary>
  Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
    If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
      ModifyFundingDynamicBilling(p_modelState, True)
    End If

    MyBase.DoUpdate(p_modelState)
  End Sub

  ''' <summary>
  ''' Delete takes the same adjustment path. When no "DataSet" is in the HashTable, the funded
  ''' amount is looked up by the "GUID" entry and added back to the allotment.
  ''' </summary>
  Protected Overrides Sub DoDelete(ByVal p_modelState As Utilities.ModelState)
    If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
      ModifyFundingDynamicBilling(p_modelState)
    End If

    MyBase.DoDelete(p_modelState)
  End Sub

  ''' <summary>
  ''' Adjusts the allotment if enabled, then stamps the current user on any funding row that has no
  ''' user yet before the base insert saves it.
  ''' </summary>
  Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
    If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
      ModifyFundingDynamicBilling(p_modelState)
    End If

    Dim dfSchema As New Schema.BillingAccountFunding
    ' Requires a DataSet under "DataSet" whose first table holds the rows to insert. A missing
    ' entry fails here.
    Dim dsFunding As DataSet = p_modelState.HashTable.Item("DataSet"), atPayOffs As DataTable = dsFunding.Tables(0)

    ' Every row is checked, not only the first, so batch inserts get the user stamp too. Rows that
    ' already have a user keep it.
    For Each dr As DataRow In atPayOffs.Rows
      If GuidHelper.IsGuidValueEmpty(dr.Item(dfSchema.Fn(Schema.BillingAccountFunding.Fields.UserGuid))) Then
        dr.Item(dfSchema.Fn(Schema.BillingAccountFunding.Fields.UserGuid)) = m_UserPrivs.UserGUID
      End If
    Next

    MyBase.DoInsert(p_modelState)
  End Sub

  ''' <summary>
  ''' Works out the signed amount to apply to the account's funded-program allotment. Which branch
  ''' runs depends only on whether the HashTable holds a "DataSet", not on the operation. With a
  ''' DataSet, only the first row of the first table is used and the amount is subtracted. Without
  ''' one, the stored row named by "GUID" is read and its amount is added back.
  ''' </summary>
  Private Sub ModifyFundingDynamicBilling(ByVal p_modelState As Utilities.ModelState, Optional ByVal isUpdateRec As Boolean = False)
    Dim fundingSchema As New Unique.DTO.Table.BillingAccountFunding.SchemaName, billingAccountFundingGUID As Guid, billingAccountGUID As Guid, tbAddedChangedAmount As Decimal, tbOriginalAmount As Decimal

    If p_modelState.HashTable.Contains("DataSet") Then
      Dim ds As DataSet = p_modelState.HashTable("DataSet"), dt As DataTable = ds.Tables(0), dr As DataRow = dt.Rows(0)

      ' Update path: only the change in net payment is applied, so an unchanged amount results in
      ' an adjustment of zero.
      If isUpdateRec Then
        billingAccountGUID = GuidHelper.ObjectToGuid(dr(fundingSchema.FnBillingAccountGUID(False)))
        tbAddedChangedAmount = ConvHelper.TryDecimal(dr(fundingSchema.FnNetPayment(False)), 0)
        ' Reads the value as it was loaded. A row in the Added state has no Original version, and
        ' ADO.NET raises an error when it is read.
        tbOriginalAmount = ConvHelper.TryDecimal(dr(fundingSchema.FnNetPayment(False), DataRowVersion.Original), 0)
        ' Example: original 100, edited to 150, gives a change of 50. The allotment is then
        ' adjusted by -50.
        tbAddedChangedAmount -= tbOriginalAmount

        ' Sign is flipped so that more money received lowers the allotment. tryDelete is False, so
        ' an account with no funded-program association throws.
        ModifyFunding_UpdateFunding(billingAccountGUID, tbAddedChangedAmount * -1, False)
      Else
        billingAccountGUID = GuidHelper.ObjectToGuid(dr(fundingSchema.FnBillingAccountGUID(False)))
        tbAddedChangedAmount = ConvHelper.TryDecimal(dr(fundingSchema.FnNetPayment(False)), 0)

        ' Insert path: the whole net payment is subtracted. For example, a payment of 80 lowers
        ' Allotment and AvailableAllotment by 80 each.
        ModifyFunding_UpdateFunding(billingAccountGUID, tbAddedChangedAmount * -1, False)
      End If
    Else
      ' Delete path: the row is read from the database because the HashTable carries only its
      ' GUID.
      billingAccountFundingGUID = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
      Dim accountFundingLine As DataRow = ModifyFunding_FindAmount(billingAccountFundingGUID)

      billingAccountGUID = GuidHelper.ObjectToGuid(accountFundingLine(fundingSchema.FnBillingAccountGUID(False)))
      tbAddedChangedAmount = ConvHelper.TryDecimal(accountFundingLine(fundingSchema.FnNetPayment(False)), 0)

      ' The amount is added back with no sign change. tryDelete is True, so an account without an
      ' association is skipped quietly instead of raising an error.
      ModifyFunding_UpdateFunding(billingAccountGUID, tbAddedChangedAmount, True)
    End If
  End Sub

  ''' <summary>
  ''' Loads the stored funding row with the given GUID. If no row matches, Rows(0) throws instead of
  ''' returning Nothing.
  ''' </summary>
  Private Function ModifyFunding_FindAmount(ByVal billingAccountFundingGUID As Guid) As DataRow
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmdFindAmount As DbCommand = ModifyFunding_FindAmountQuery(daoHelper, billingAccountFundingGUID)
    Dim dsFunding As DataSet = daoHelper.DB.ExecuteDataSet(cmdFindAmount)
    Dim atFunding As DataTable = dsFunding.Tables(0)
    Dim drFunding As DataRow = atFunding.Rows(0)

    Return drFunding
  End Function

  ''' <summary>
  ''' Builds SELECT * FROM the funding table WHERE GUID equals the parameter. The GUID is bound as a
  ''' parameter, not concatenated.
  ''' </summary>
  Private Function ModifyFunding_FindAmountQuery(ByVal daoHelper As DAOHelper, ByVal billingAccountFundingGUID As Guid) As DbCommand
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim schBillingAccountFunding As New Schema.BillingAccountFunding()

    cmdBuilder.AddRawSQLText("SELECT *")
    cmdBuilder.AddFromClause()
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.TableName)
    cmdBuilder.AddWhereClause()
    cmdBuilder.AddSQLExpression(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.GUID), " = ", billingAccountFundingGUID, DbType.Guid)

    Return cmdBuilder.BuildDbCommand
  End Function

  ''' <summary>
  ''' Checks that the account has at least one funded-program association row, then applies the
  ''' amount to it. A missing association is an error on insert and update, but is skipped on
  ''' delete.
  ''' </summary>
  Private Sub ModifyFunding_UpdateFunding(ByVal billingAccountGUID As Guid, ByVal fundingAmmount As Decimal, ByVal tryDelete As Boolean)
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmdShouldUpdateFundingCheck As DbCommand = ModifyFunding_ShouldUpdateFundingCheckQuery(daoHelper, billingAccountGUID, fundingAmmount)
    ' Only whether a value comes back matters. The query returns the first column of at most one
    ' association row, and the amount argument plays no part in the check.
    Dim drShouldUpdateFunding As Object = daoHelper.DB.ExecuteScalar(cmdShouldUpdateFundingCheck)

    ' Nothing means no association row exists for the account.
    If drShouldUpdateFunding Is Nothing Then
      If tryDelete Then
        Exit Sub
      End If
      ' Raised before any update runs, so the caller's base save is also skipped.
      Throw New DataException("Update failure. Funding cannot be updated for this account because it is not associated to a funded program.")
    End If

    ' The update matches on account GUID alone, so every association row for the account gets the
    ' same amount.
    Dim cmdUpdateFunding As DbCommand = ModifyFunding_UpdateFundingQuery(daoHelper, billingAccountGUID, fundingAmmount)
    Dim rowsAffected As Integer = daoHelper.DB.ExecuteNonQuery(cmdUpdateFunding)

    ' Guards against the association disappearing between the check and the update.
    If rowsAffected = 0 Then
      Throw New DataException("Update failure. No record was updated, but one was expected for this account.")
    End If
  End Sub

  ''' <summary>
  ''' Builds SELECT TOP (1) * FROM the association table WHERE BillingAccountGUID equals the
  ''' parameter. TOP (1) keeps the existence check to a single row.
  ''' </summary>
  Private Function ModifyFunding_ShouldUpdateFundingCheckQuery(ByVal daoHelper As DAOHelper, ByVal billingAccountGUID As Guid, ByVal fundingAmmount As Decimal) As DbCommand
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim fundedAssocSchema As New Unique.DTO.Table.BillingFundedProgramAccountAssoc.SchemaName
    Dim fundedAssocTableSchema As New Schema.BillingFundedProgramAccountAssoc

    cmdBuilder.AddRawSQLText("SELECT TOP (1) * ")
    cmdBuilder.AddFromClause()
    cmdBuilder.AddRawSQLText(fundedAssocTableSchema.TableName)
    cmdBuilder.AddWhereClause()
    cmdBuilder.AddSQLExpression(fundedAssocTableSchema.Fn(Schema.BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID), " = ", billingAccountGUID, DbType.Guid)

    Return cmdBuilder.BuildDbCommand
  End Function

  ''' <summary>
  ''' Builds an UPDATE that adds the amount to Allotment and to AvailableAllotment and stamps
  ''' Funding_Updated_Date with the current local time, for all association rows of the account.
  ''' </summary>
  Private Function ModifyFunding_UpdateFundingQuery(ByVal daoHelper As DAOHelper, ByVal billingAccountGUID As Guid, ByVal fundingAmmount As Decimal) As DbCommand
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim fundedAssocSchema As New Unique.DTO.Table.BillingFundedProgramAccountAssoc.SchemaName
    Dim fundedAssocTableSchema As New Schema.BillingFundedProgramAccountAssoc

    cmdBuilder.AddRawSQLText("UPDATE " & fundedAssocTableSchema.TableName & " SET ")
    ' The amount is added on the server, so a negative parameter lowers both columns without
    ' reading them first.
    cmdBuilder.AddRawSQLText(fundedAssocSchema.FnAllotment & " = " & fundedAssocSchema.FnAllotment & " + ")
    cmdBuilder.AddSQLParameter("AllotmentAmount", fundingAmmount, DbType.Decimal)
    cmdBuilder.AddRawSQLText(", ")
    cmdBuilder.AddRawSQLText(fundedAssocSchema.FnAvailableAllotment & " = " & fundedAssocSchema.FnAvailableAllotment & " + ")
    cmdBuilder.AddSQLParameter("AvailableAllotmentAmount", fundingAmmount, DbType.Decimal)
    cmdBuilder.AddRawSQLText(", ")
    ' The timestamp comes from the application server's clock (Now), not from the database.
    cmdBuilder.AddRawSQLText(Schema.BillingFundedProgramAccountAssoc.Fields.Funding_Updated_Date.ToString & "=")
    cmdBuilder.AddSQLParameter(Schema.BillingFundedProgramAccountAssoc.Fields.Funding_Updated_Date.ToString, Now, DbType.DateTime)
    cmdBuilder.AddWhereClause()
    ' The WHERE clause is the only filter, so this guid decides which rows move.
    cmdBuilder.AddSQLExpression(fundedAssocTableSchema.Fn(Schema.BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID), " = ", billingAccountGUID, DbType.Guid)

    Return cmdBuilder.BuildDbCommand
  End Function

#End Region

#Region "My Methods"

  ''' <summary>
  ''' Builds a grouped summary of funding rows: one row per group with the count of transactions,
  ''' summed net payment and summed interest. Results are filtered by the user's privileges and
  ''' stored under "DataSet".
  ''' </summary>
  Protected Overrides Sub DoSummaryList(ByVal p_modelState As ModelState)
    Dim displayBuilder As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, m_settings)
    ' The load-on-demand flag is cleared before the display builder runs, so it does not reach the
    ' summary build.
    If p_modelState.HashTable.Contains("LoadOnDemand_Request") Then p_modelState.HashTable.Remove("LoadOnDemand_Request")

    'define a summary fields list
    Dim schListView As New Unique.CAIRS.Common.Schema.View.BillingAccountFundingList

    'fields to group
    Dim groupFields As String
    ' Callers may set the grouping through "Summary_GroupByField" as a comma-separated field list.
    ' The same text starts the select list and is also the GROUP BY list, so each entry must be a
    ' plain column usable in both. With the default grouping, the select list is account number,
    ' received date, COUNT(*) AS Transactions and the two SUM columns.
    If p_modelState.HashTable.Contains("Summary_GroupByField") Then
      groupFields = p_modelState.HashTable("Summary_GroupByField").ToString
    Else
      groupFields = schListView.Fn(Schema.View.BillingAccountFundingList.Fields.Account_Number) & "," & schListView.Fn(Schema.View.BillingAccountFundingList.Fields.Received_Date)
    End If

    'the select fields list
    Dim sFields As String = groupFields & "," & _
                            "COUNT(*) AS " & Unique.CAIRS.Common.Schema.View.BillingAccountFundingListSummary.Fields.Transactions.ToString & "," & _
                            "SUM(" & schListView.Fn(Schema.View.BillingAccountFundingList.Fields.Net_Payment) & ") AS " & Unique.CAIRS.Common.Schema.View.BillingAccountFundingListSummary.Fields.Total_Amount_Collected.ToString & "," & _
                            "SUM(" & schListView.Fn(Schema.View.BillingAccountFundingList.Fields.Interest) & ") AS " & Unique.CAIRS.Common.Schema.View.BillingAccountFundingListSummary.Fields.InterestPayment.ToString

    Dim sOrderByClause As String = String.Empty
    ' A caller-supplied "OrderByClause" is used as given and must include its own ORDER BY
    ' keyword. Otherwise results are ordered by the grouping fields.
    If p_modelState.HashTable.Contains("OrderByClause") Then
      sOrderByClause = p_modelState.HashTable("OrderByClause")
    Else
      sOrderByClause = " Order By " & groupFields
    End If

    ' The group field list is passed both as the start of the select list and as the grouping
    ' argument.
    Dim ds As DataSet = displayBuilder.BuildDisplayDataByUserPrivileges( _
      "BillingAccountFunding.List.Summary", _
      m_UserPrivs, _
      New Group(SearchOperator.[AND]), _
      sOrderByClause, _
      Nothing, _
      Nothing, _
      p_modelState, _
      sFields, _
      groupFields)

    ' Overwrites any earlier "DataSet" entry by indexer, so no removal is needed first.
    p_modelState.HashTable("DataSet") = ds
    ManageSavedSearches(p_modelState)
  End Sub

  ''' <summary>
  ''' Lists an account's funding rows for a bill, filtered on BillingAccountGUID and ordered by
  ''' received date, then sets display formats on the returned columns.
  ''' </summary>
  Private Sub DoListForBill(ByVal p_modelState As ModelState)
    Dim FundSchema As New Schema.View.BillingAccountFundingList
    ' Passing the BillingAccountGUID field name as the filter limits the list to rows matching
    ' that field.
    DoList(p_modelState, "BillingAccountFunding.List.ForBill", FundSchema.Fn(Schema.View.BillingAccountFundingList.Fields.BillingAccountGUID), " ORDER BY " & FundSchema.Fn(Schema.View.BillingAccountFundingList.Fields.Received_Date))

    Dim dsFunding As DataSet = p_modelState.HashTable.Item("DataSet")
    ' Nothing to format when the list is empty or missing.
    If Not ADOMod.IsDatasetWithRows(dsFunding) Then Return

    Dim atFunding As DataTable = dsFunding.Tables(0)

    ' Received date shows as a date without time. The amount columns use the decimal format and
    ' the payment type uses the integer format.
    Display.Properties.ColumnDataFormat(atFunding.Columns(FundSchema.Fn(Schema.View.BillingAccountFundingList.Fields.Received_Date))) = DataFormat.DateOnly
    Display.Properties.ColumnDataFormat(atFunding.Columns(FundSchema.Fn(Schema.View.BillingAccountFundingList.Fields.Payment_Type))) = DataFormat.[Integer]
    Display.Properties.ColumnDataFormat(atFunding.Columns(FundSchema.Fn(Schema.View.BillingAccountFundingList.Fields.Amount_Submitted))) = DataFormat.DecimalData
    Display.Properties.ColumnDataFormat(atFunding.Columns(FundSchema.Fn(Schema.View.BillingAccountFundingList.Fields.Net_Payment))) = DataFormat.DecimalData
    Display.Properties.ColumnDataFormat(atFunding.Columns(FundSchema.Fn(Schema.View.BillingAccountFundingList.Fields.Amount_Submitted))) = DataFormat.DecimalData
    Display.Properties.ColumnDataFormat(atFunding.Columns(FundSchema.Fn(Schema.View.BillingAccountFundingList.Fields.Interest))) = DataFormat.DecimalData

  End Sub

  ''' <summary>
  ''' Copies the listed fields of a source funding row into a new row from the insert-begin
  ''' template, then runs the normal insert, including the allotment adjustment and user stamping.
  ''' </summary>
  Private Sub DoUpdateRec_Insert(ByVal dr As DataRow)
    Dim schBillingAccountFunding As New Schema.BillingAccountFunding
    Dim insertModelState As New Unique.Utilities.ModelState("BillingAccountFunding.INSERT.BEGIN")

    ' DoInsertBegin fills the model state with an empty DataSet of the right shape, which the new
    ' row is added to.
    Me.DoInsertBegin(insertModelState)
    Dim ds As DataSet = insertModelState.HashTable("DataSet")
    Dim dt As DataTable = ds.Tables(0)
    Dim row As DataRow = dt.NewRow
    With row
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.GUID)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.GUID))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Received_Date)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Received_Date))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Amount_Submitted)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Amount_Submitted))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Interest)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Interest))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.InterestCalcGUID)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.InterestCalcGUID))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Payment_Type_GUID)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Payment_Type_GUID))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.ServicePeriodStart)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.ServicePeriodStart))
      ' The three optional link GUIDs are copied only when set, so an empty GUID in the source
      ' leaves the new row's default in place.
      If (Not Unique.Utilities.GuidHelper.IsGuidValueEmpty(dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.OfferingGUID)))) Then
        .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.OfferingGUID)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.OfferingGUID))
      End If
      If (Not Unique.Utilities.GuidHelper.IsGuidValueEmpty(dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.FundingGUID)))) Then
        .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.FundingGUID)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.FundingGUID))
      End If
      If (Not Unique.Utilities.GuidHelper.IsGuidValueEmpty(dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BracketSetupGUID)))) Then
        .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BracketSetupGUID)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BracketSetupGUID))
      End If
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.OfferingName)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.OfferingName))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Received_Date)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Received_Date))
      .Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.UserGuid)) = dr.Item(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.UserGuid))
    End With
    ' The row must be in the table before DoInsert, which reads rows from the "DataSet" entry.
    dt.Rows.Add(row)

    ' The action key is switched from begin to the real insert before the same model state is
    ' reused.
    insertModelState.ActionKey = "BillingAccountFunding.INSERT"
    Me.DoInsert(insertModelState)
  End Sub

  ''' <summary>
  ''' Returns the positive payments of one account tied to one billed-history record. It reads
  ''' "AccountGUID" and "BillingPeriodGUID" and stores the rows under "DataSet".
  ''' </summary>
  Private Sub Do_GetAllPreviouspayments(ByVal p_modelState As Utilities.ModelState)
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As DbCommand
    Dim ds As DataSet
    Dim billingAccGuid As Guid
    Dim billedHistoryGuid As Guid
    ' New Guid(String) throws if the value is missing or not in GUID format.
    billingAccGuid = New Guid(p_modelState.HashTable("AccountGUID").ToString())
    billedHistoryGuid = New Guid(p_modelState.HashTable("BillingPeriodGUID").ToString())
    cmd = GetPreviousPayments(daoHelper, billingAccGuid, billedHistoryGuid)
    ds = daoHelper.DB.ExecuteDataSet(cmd)
    ' Hashtable.Add throws on a duplicate key, so any earlier "DataSet" is removed first.
    If p_modelState.HashTable.Contains("DataSet") Then p_modelState.HashTable.Remove("DataSet")
    p_modelState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' Builds a DISTINCT query of received date, payment type and net payment for the account's
  ''' funding rows whose BilledHistoryGUID matches and whose net payment is above zero.
  ''' </summary>
  Private Function GetPreviousPayments(ByVal daoHelper As DAOHelper, ByVal billingAccountGuid As Guid, ByVal billedHistoryGuid As Guid) As DbCommand
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim schBillingAccountFunding As New Schema.BillingAccountFunding
    Dim schBilledHistory As New Schema.BilledHistory
    Dim schBillingAccount As New Schema.BillingAccount

    cmdBuilder.AddRawSQLText("SELECT DISTINCT " & schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Received_Date, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Payment_Type_GUID, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment, True))
    cmdBuilder.AddRawSQLText(" FROM " & schBillingAccountFunding.TableName)
    cmdBuilder.AddRawSQLText(" INNER JOIN " & schBillingAccount.TableName)
    cmdBuilder.AddRawSQLText(" ON ")
    ' Funding is joined to its billing account by account GUID.
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, True) & " = " & schBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True))
    cmdBuilder.AddRawSQLText(" INNER JOIN " & schBilledHistory.TableName)
    cmdBuilder.AddRawSQLText(" ON ")
    ' Billed history is joined by account, not by the funding row's billed-history link. An
    ' account with 3 billed-history rows therefore yields each funding row 3 times before
    ' DISTINCT.
    cmdBuilder.AddRawSQLText(schBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True) & " = " & schBilledHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, True))
    cmdBuilder.AddRawSQLText(" WHERE ")
    ' Parameters are named from the unqualified field name while the comparison uses the
    ' table-qualified name.
    cmdBuilder.AddSQLExpression(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, True), " = ", schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, False), billingAccountGuid, DbType.Guid, True)
    cmdBuilder.AddRawSQLText(" AND ")
    ' Zero and negative amounts are left out.
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment, True) & " > 0 ")
    cmdBuilder.AddRawSQLText(" AND ")
    ' This filter on the funding row's own BilledHistoryGUID is what picks the billing period.
    ' Because of DISTINCT, two payments with the same date, type and amount come back as one row.
    cmdBuilder.AddSQLExpression(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID, True), " = ", schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID, False), billedHistoryGuid, DbType.Guid, True)

    Return cmdBuilder.BuildDbCommand
  End Function

  ''' <summary>
  ''' Returns the payments of all accounts of one subscriber for the bill whose service period
  ''' starts on "FromDate", storing them under "DataSet".
  ''' </summary>
  Private Sub Do_GetAllPreviousPaymentsForSMAllAcc(ByVal p_modelState As Utilities.ModelState)
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As DbCommand
    Dim ds As DataSet
    Dim subscriberGuid As Guid
    Dim billFromDate As DateTime
    subscriberGuid = New Guid(p_modelState.HashTable("SubscriberGUID").ToString())
    ' CDate parses the text with the current culture's date format.
    billFromDate = CDate(p_modelState.HashTable("FromDate").ToString())
    cmd = GetPreviousPaymentsForSMAllAcc(daoHelper, subscriberGuid, billFromDate)
    ds = daoHelper.DB.ExecuteDataSet(cmd)
    ' Hashtable.Add needs "DataSet" to be absent, because nothing removes an earlier entry on this
    ' path.
    p_modelState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' Builds a query on the previous-payments view returning account number, payment date and amount
  ''' paid for the subscriber.
  ''' </summary>
  Private Function GetPreviousPaymentsForSMAllAcc(ByVal daoHelper As DAOHelper, ByVal subscriberGuid As Guid, ByVal billFromDate As DateTime) As DbCommand
    Dim ViewSchema As New Schema.View.PortalPrevPaymentsBilledHistory
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)

    cmdBuilder.AddRawSQLText("SELECT ")

    Dim AmountPaidFN As String = ViewSchema.Fn(Schema.View.PortalPrevPaymentsBilledHistory.Fields.AmountPaid, False)
    cmdBuilder.AddRawSQLText(ViewSchema.Fn(Schema.View.PortalPrevPaymentsBilledHistory.Fields.PaidAccountNumber, False)): cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(ViewSchema.Fn(Schema.View.PortalPrevPaymentsBilledHistory.Fields.PaymentDate, False)): cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(AmountPaidFN)
    cmdBuilder.AddRawSQLText(" FROM " & ViewSchema.ViewName)
    cmdBuilder.AddRawSQLText(" WHERE ")
    Dim subscriberGuidFN As String = ViewSchema.Fn(Schema.View.PortalPrevPaymentsBilledHistory.Fields.PaidSubscriberGUID, False)
    ' The subscriber GUID is bound as a parameter.
    cmdBuilder.AddSQLExpression(subscriberGuidFN, "=", subscriberGuid, DbType.Guid)
    cmdBuilder.AddRawSQLText(" AND ")
    Dim billFromDateFN As String = ViewSchema.Fn(Schema.View.PortalPrevPaymentsBilledHistory.Fields.BillServicePeriodStart, False)
    ' Exact equality: the stored period start must match the passed value including any time part,
    ' or no rows return.
    cmdBuilder.AddSQLExpression(billFromDateFN, "=", billFromDate, DbType.DateTime)
    cmdBuilder.AddRawSQLText(" AND ")
    ' Only positive amounts are returned.
    cmdBuilder.AddSQLExpression(AmountPaidFN, ">", 0, DbType.Decimal)

    Return cmdBuilder.BuildDbCommand

  End Function

  ''' <summary>
  ''' Returns the account's positive payments for the bill whose from and to dates both match the
  ''' given values, storing them under "DataSet".
  ''' </summary>
  Private Sub Do_GetAllPreviousPaymentsForShowAll(ByVal p_modelState As Utilities.ModelState)
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As DbCommand
    Dim ds As DataSet
    Dim billingAccGuid As Guid
    Dim billFromDate As DateTime
    Dim billToDate As DateTime
    billingAccGuid = New Guid(p_modelState.HashTable("AccountGUID").ToString())
    ' CDate converts the stored objects directly. Values that are not dates throw.
    billFromDate = CDate(p_modelState.HashTable("FromDate"))
    billToDate = CDate(p_modelState.HashTable("ToDate"))
    cmd = GetPreviousPaymentsForShowAll(daoHelper, billingAccGuid, billFromDate, billToDate)
    ds = daoHelper.DB.ExecuteDataSet(cmd)
    If p_modelState.HashTable.Contains("DataSet") Then p_modelState.HashTable.Remove("DataSet")
    p_modelState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' Same columns as GetPreviousPayments, but the billing period is chosen by the bill's date range
  ''' instead of a billed-history GUID.
  ''' </summary>
  Private Function GetPreviousPaymentsForShowAll(ByVal daoHelper As DAOHelper, ByVal billingAccountGuid As Guid, ByVal billFromDate As DateTime, ByVal billToDate As DateTime) As DbCommand
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim schBillingAccountFunding As New Schema.BillingAccountFunding
    Dim schBilledHistory As New Schema.BilledHistory
    Dim schBillingAccount As New Schema.BillingAccount

    cmdBuilder.AddRawSQLText("SELECT DISTINCT " & schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Received_Date, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Payment_Type_GUID, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment, True))
    cmdBuilder.AddRawSQLText(" FROM " & schBillingAccountFunding.TableName)
    cmdBuilder.AddRawSQLText(" INNER JOIN " & schBillingAccount.TableName)
    cmdBuilder.AddRawSQLText(" ON ")
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, True) & " = " & schBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True))
    cmdBuilder.AddRawSQLText(" INNER JOIN " & schBilledHistory.TableName)
    cmdBuilder.AddRawSQLText(" ON ")
    ' Billed history is joined through the funding row's own BilledHistoryGUID, so each funding
    ' row meets at most its own bill.
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID, True) & " = " & schBilledHistory.Fn(Schema.BilledHistory.Fields.GUID, True))
    cmdBuilder.AddRawSQLText(" WHERE ")
    cmdBuilder.AddSQLExpression(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, True), " = ", schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, False), billingAccountGuid, DbType.Guid, True)
    cmdBuilder.AddRawSQLText(" AND ")
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment, True) & " > 0 ")
    cmdBuilder.AddRawSQLText(" AND ")
    ' Both dates are compared for exact equality, time part included.
    cmdBuilder.AddSQLExpression(schBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_From_Date, True), " = ", schBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_From_Date, False), billFromDate, DbType.DateTime, True)
    cmdBuilder.AddRawSQLText(" AND ")
    cmdBuilder.AddSQLExpression(schBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_To_Date, True), " = ", schBilledHistory.Fn(Schema.BilledHistory.Fields.Bill_To_Date, False), billToDate, DbType.DateTime, True)


    Return cmdBuilder.BuildDbCommand
  End Function

  ''' <summary>
  ''' Puts the GUID of the funding row with the latest received date, across all accounts, into the
  ''' HashTable as "GUID".
  ''' </summary>
  Private Sub Do_GetLastRecord(ByVal p_modelState As Utilities.ModelState)
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As DbCommand
    Dim billingAccountFundingGuid As Guid
    cmd = GetLastRecord(daoHelper)
    ' With an empty table the scalar is Nothing and ToString throws. Hashtable.Add also throws if
    ' "GUID" is already present.
    billingAccountFundingGuid = New Guid(daoHelper.DB.ExecuteScalar(cmd).ToString())
    p_modelState.HashTable.Add("GUID", billingAccountFundingGuid)
  End Sub

  ''' <summary>
  ''' Builds SELECT TOP 1 GUID FROM the funding table ordered by received date, newest first.
  ''' </summary>
  Private Function GetLastRecord(ByVal daoHelper As DAOHelper) As DbCommand
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim schBillingAccountFunding As New Schema.BillingAccountFunding

    cmdBuilder.AddRawSQLText("SELECT TOP 1 ")
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.GUID, False))
    cmdBuilder.AddRawSQLText(" FROM ")
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.TableName)
    ' With several rows sharing the newest date, which one is returned is not fixed by this ORDER
    ' BY.
    cmdBuilder.AddRawSQLText(" ORDER BY " & schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Received_Date, False) & " DESC ")

    Return cmdBuilder.BuildDbCommand
  End Function

  ''' <summary>
  ''' Returns the account's positive payments within the billed-history fiscal year given in "Year",
  ''' storing them under "DataSet".
  ''' </summary>
  Private Sub Do_GetPaymentHistory(ByVal p_modelState As Utilities.ModelState)
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As DbCommand
    Dim ds As DataSet
    Dim billingAccGuid As Guid
    Dim fiscalYear As String
    billingAccGuid = New Guid(p_modelState.HashTable("AccountGUID").ToString())
    fiscalYear = p_modelState.HashTable("Year").ToString()
    cmd = GetPaymentHistory(daoHelper, billingAccGuid, fiscalYear)
    ds = daoHelper.DB.ExecuteDataSet(cmd)
    ' Requires that "DataSet" is not already in the HashTable, since Add throws on a duplicate.
    p_modelState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' Builds a DISTINCT query of funding GUID, payment or funding type, received date and net
  ''' payment, ordered by received date then type.
  ''' </summary>
  Private Function GetPaymentHistory(ByVal daoHelper As DAOHelper, ByVal billingAccountGuid As Guid, ByVal year As String) As DbCommand
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)

    Dim schBillingAccountFunding As New Schema.BillingAccountFunding
    Dim schBillingAccountFundingType As New Schema.BillingAccountFundingType
    Dim schBilledHistory As New Schema.BilledHistory

    ' The funding GUID in the select list keeps distinct payments apart while DISTINCT still
    ' removes the copies made by the billed-history join.
    cmdBuilder.AddRawSQLText("SELECT DISTINCT " & schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.GUID, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(schBillingAccountFundingType.Fn(Schema.BillingAccountFundingType.Fields.Payment_or_Funding_Type, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Received_Date, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment, True))
    cmdBuilder.AddRawSQLText(" FROM " & schBillingAccountFunding.TableName)
    cmdBuilder.AddRawSQLText(" INNER JOIN ")
    cmdBuilder.AddRawSQLText(schBillingAccountFundingType.TableName & " ON ")
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Payment_Type_GUID, True) & " = " & schBillingAccountFundingType.Fn(Schema.BillingAccountFundingType.Fields.GUID, True))
    cmdBuilder.AddRawSQLText(" INNER JOIN ")
    cmdBuilder.AddRawSQLText(schBilledHistory.TableName & " ON ")
    ' Joined on account GUID, so the fiscal-year filter keeps a payment when the account has any
    ' billed-history row in that year, whatever the payment's own date.
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, True) & " = " & schBilledHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, True))
    cmdBuilder.AddRawSQLText(" WHERE ")
    cmdBuilder.AddSQLExpression(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, True), " = ", schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, False), billingAccountGuid, DbType.Guid, True)
    cmdBuilder.AddRawSQLText(" AND ")
    ' The year is compared as a string parameter, so its text must match the stored value exactly.
    cmdBuilder.AddSQLExpression(schBilledHistory.Fn(Schema.BilledHistory.Fields.Fiscal_Year, True), " = ", schBilledHistory.Fn(Schema.BilledHistory.Fields.Fiscal_Year, False), year, DbType.String, True)
    cmdBuilder.AddRawSQLText(" AND ")
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment, True) & " > 0 ")
    ' Sort order: received date first, then type name for payments received on the same date.
    cmdBuilder.AddRawSQLText(" ORDER BY ")
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Received_Date, True))
    cmdBuilder.AddCommaToSQLText()
    cmdBuilder.AddRawSQLText(schBillingAccountFundingType.Fn(Schema.BillingAccountFundingType.Fields.Payment_or_Funding_Type, True))

    Return cmdBuilder.BuildDbCommand
  End Function

  ''' <summary>
  ''' Returns payment history for every account of the subscriber in "SubscriberGUID" for the fiscal
  ''' year in "Year", storing it under "DataSet".
  ''' </summary>
  Private Sub Do_GetPaymentHistoryForAllAccNumber(ByVal p_modelState As Utilities.ModelState)
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As DbCommand
    Dim ds As DataSet
    Dim subscriberGUID As Guid
    Dim fiscalYear As String
    subscriberGUID = New Guid(p_modelState.HashTable("SubscriberGUID").ToString())
    fiscalYear = p_modelState.HashTable("Year").ToString()
    cmd = GetPaymentHistoryForAll(daoHelper, subscriberGUID, fiscalYear)
    ds = daoHelper.DB.ExecuteDataSet(cmd)
    p_modelState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' Starts the shared SELECT … FROM on the payment-history view: account number, activity
  ''' description, start date, received date, amount received and interest. The builder is returned
  ''' unbuilt so callers can append their own WHERE and ORDER BY.
  ''' </summary>
  Private Function GetPaymentHistoryBuilderWithSelect(ByVal p_daoHelper As DAOHelper, ByVal schPaymentHistory As Schema.View.PortalPaymentHistory) As DAOHelper.DAOCommandBuilder
    Dim builder As New DAOHelper.DAOCommandBuilder(p_daoHelper)
    builder.AddRawSQLText("SELECT ")
    builder.AddRawSQLText(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Account_Number, False))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.ActivityDescription, False))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.StartDate, False))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Received_Date, False))
    builder.AddCommaToSQLText()
    Dim amountFN As String = schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Amount_Received, False)
    builder.AddRawSQLText(amountFN)
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Interest, False))
    builder.AddRawSQLText(" FROM ")
    builder.AddRawSQLText(schPaymentHistory.ViewName)

    ' The caller must call BuildDbCommand after adding its clauses.
    Return builder
  End Function

  ''' <summary>
  ''' Filters the shared select by subscriber and fiscal year, keeping only positive amounts
  ''' received.
  ''' </summary>
  Private Function GetPaymentHistoryForAll(ByVal daoHelper As DAOHelper, ByVal subscriberGuid As Guid, ByVal fiscalYear As String) As DbCommand
    Dim schPaymentHistory As New Schema.View.PortalPaymentHistory
    Dim builder As DAOHelper.DAOCommandBuilder = GetPaymentHistoryBuilderWithSelect(daoHelper, schPaymentHistory)

    builder.AddRawSQLText(" WHERE ")
    Dim subscriberGuidFN As String = schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.SubscriberGUID, False)
    ' Parameters are named after the unqualified field names.
    builder.AddSQLExpression(subscriberGuidFN, "=", subscriberGuid, DbType.Guid)
    builder.AddRawSQLText(" AND ")
    Dim fiscalYearFN As String = schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Fiscal_Year, False)
    builder.AddSQLExpression(fiscalYearFN, "=", fiscalYear, DbType.String)
    builder.AddRawSQLText(" AND ")
    Dim amountPaidFN As String = schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Amount_Received, False)
    builder.AddSQLExpression(amountPaidFN, ">", 0, DbType.Decimal)
    ' Ordered by start date, then received date, then activity description, so one account
    ' period's activity appears together.
    builder.AddRawSQLText(" ORDER BY ")
    builder.AddRawSQLText(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.StartDate, False))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Received_Date, False))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.ActivityDescription, False))

    Return builder.BuildDbCommand
  End Function

  ''' <summary>
  ''' Returns payment history for a single account number and fiscal year, read from "AccountNumber"
  ''' and "Year", storing it under "DataSet".
  ''' </summary>
  Private Sub Do_GetPaymentHistoryForShowAll(ByVal p_modelState As Utilities.ModelState)
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As DbCommand
    Dim ds As DataSet
    Dim accountNumber As String
    Dim fiscalYear As String
    accountNumber = p_modelState.HashTable("AccountNumber").ToString()
    fiscalYear = p_modelState.HashTable("Year").ToString()
    cmd = GetPaymentHistoryForShowAllPrintBill(daoHelper, accountNumber, fiscalYear)
    ds = daoHelper.DB.ExecuteDataSet(cmd)
    p_modelState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' Same select as GetPaymentHistoryForAll, filtered by account number instead of subscriber.
  ''' </summary>
  Private Function GetPaymentHistoryForShowAllPrintBill(ByVal daoHelper As DAOHelper, ByVal accountNumber As String, ByVal fiscalYear As String) As DbCommand
    Dim schPaymentHistory As New Schema.View.PortalPaymentHistory
    Dim builder As DAOHelper.DAOCommandBuilder = GetPaymentHistoryBuilderWithSelect(daoHelper, schPaymentHistory)

    builder.AddRawSQLText(" WHERE ")
    ' The account number is matched as a string, so the text must match exactly.
    builder.AddSQLExpression(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Account_Number, False), " = ", accountNumber, DbType.String)
    builder.AddRawSQLText(" AND ")
    Dim fiscalYearFN As String = schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Fiscal_Year, False)
    builder.AddSQLExpression(fiscalYearFN, "=", fiscalYear, DbType.String)
    builder.AddRawSQLText(" AND ")
    Dim amountPaidFN As String = schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Amount_Received, False)
    builder.AddSQLExpression(amountPaidFN, ">", 0, DbType.Decimal)
    ' No start-date key here, so rows are ordered by received date and then activity description.
    builder.AddRawSQLText(" ORDER BY ")
    builder.AddRawSQLText(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.Received_Date, False))
    builder.AddCommaToSQLText()
    builder.AddRawSQLText(schPaymentHistory.Fn(Schema.View.PortalPaymentHistory.Fields.ActivityDescription, False))

    Return builder.BuildDbCommand
  End Function

  ''' <summary>
  ''' Stores the total net payment for an account and billed-history record under "DataVALUE" as a
  ''' Double, with 0 when no rows match.
  ''' </summary>
  Private Sub Do_GetAmountPaidForSelectedBillingPeriod(ByVal p_modelState As Utilities.ModelState)
    Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As DbCommand
    Dim data As Double
    Dim dblValue As String

    Dim feeAccGuid As Guid
    feeAccGuid = New Guid(p_modelState.HashTable("AccountGUID").ToString())

    Dim billingPeriodGuid As Guid
    billingPeriodGuid = New Guid(p_modelState.HashTable("BillingPeriodGUID").ToString())

    cmd = GetAmountPaidForSelectedBillingPeriod(daoHelper, feeAccGuid, billingPeriodGuid)
    ' SUM over no rows gives NULL, which comes back as DBNull, and DBNull's ToString is an empty
    ' string.
    dblValue = daoHelper.DB.ExecuteScalar(cmd).ToString()
    ' Example: no matching payments gives an empty string and 0. A total of 125.50 is parsed with
    ' CDbl using the current culture.
    If dblValue <> String.Empty Then
      data = CDbl(dblValue)
    Else
      data = 0
    End If
    ' Add throws if "DataVALUE" is already present in the HashTable.
    p_modelState.HashTable.Add("DataVALUE", data)
  End Sub

  ''' <summary>
  ''' Builds SELECT SUM(Net_Payment) AS AmountReceived for the account and billed-history GUIDs.
  ''' There is no positive-amount filter, so zero and negative payments count toward the total.
  ''' </summary>
  Private Function GetAmountPaidForSelectedBillingPeriod(ByVal daoHelper As DAOHelper, ByVal billingAccountGuid As Guid, ByVal billedHistoryGuid As Guid) As DbCommand
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
    Dim schBillingAccountFunding As New Schema.BillingAccountFunding
    Dim schBillingAccount As New Schema.BillingAccount
    Dim schBilledHistory As New Schema.BilledHistory

    ' The SUM column is unqualified. Only the funding table has this column among the joined
    ' tables, or the query would be ambiguous.
    cmdBuilder.AddRawSQLText("SELECT SUM( ")
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.Net_Payment, False))
    cmdBuilder.AddRawSQLText(") AS AmountReceived")
    cmdBuilder.AddRawSQLText(" FROM " & schBillingAccountFunding.TableName)
    cmdBuilder.AddRawSQLText(" INNER JOIN " & schBillingAccount.TableName)
    cmdBuilder.AddRawSQLText(" ON ")
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, True) & " = " & schBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True))
    cmdBuilder.AddRawSQLText(" INNER JOIN " & schBilledHistory.TableName)
    cmdBuilder.AddRawSQLText(" ON ")
    ' Joined by the funding row's own BilledHistoryGUID, so each payment is counted once in the
    ' sum.
    cmdBuilder.AddRawSQLText(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID, True) & " = " & schBilledHistory.Fn(Schema.BilledHistory.Fields.GUID, True))
    cmdBuilder.AddRawSQLText(" WHERE ")
    cmdBuilder.AddSQLExpression(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, True), " = ", schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BillingAccountGUID, False), billingAccountGuid, DbType.Guid, True)
    cmdBuilder.AddRawSQLText(" AND ")
    cmdBuilder.AddSQLExpression(schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID, True), " = ", schBillingAccountFunding.Fn(Schema.BillingAccountFunding.Fields.BilledHistoryGUID, False), billedHistoryGuid, DbType.Guid, True)

    Return cmdBuilder.BuildDbCommand
  End Function

#End Region

End Class
