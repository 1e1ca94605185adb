' Builds and runs one SELECT against the BilledAssnGeneralDrop view, left-joined to each account's
' most recent status, and returns the rows as a DataTable named by params.DropdownTableName,
' ordered by account number. The WHERE clause is one AND group made of several parts: a
' site-or-no-site test, allow-flag tests from the charge type, an organization or
' unofficial-subscriber test, a status test and the optional GUID filter set. Callers can use the
' shared DoLoadDropdown or an instance's LoadDropdownData.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table

Namespace Helpers.DAOCore.Billing.AccountDropdown


Public Class LoadDropdown

  ''' <summary>
  ''' Creates a fresh instance for each call and delegates to LoadDropdownData.
  ''' </summary>
  Public Shared Function DoLoadDropdown(params As IDropdownParameters) As DataTable
    Dim dao As New LoadDropdown()
    Return dao.LoadDropdownData(params)
  End Function
  Public Function LoadDropdownData(params As IDropdownParameters) As DataTable
    ' Read before the query is built; when True, the organization hierarchy filter below is
    ' skipped entirely.
    Dim orgIsFilteredBy As Boolean = params.GetSettingOrgIsFilteredByAccount()

    Dim dao As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
    Dim sqlBuilder As ICommandBuilder = dao.CreateCommandBuilder
    Dim schDrop As New BilledAssnGeneralDrop()
    Dim schStatus As New BillingAccountStatusByMostRecentDateApplied()

    'Add field results
    Dim fieldsResult As New List(Of ISelectField)()
    ' Kept in a variable because the same column is reused later as the field filtered by
    ' DropdownFilterGuidHashSet.
    Dim billingAccountGuidFieldStr As String = schDrop.Fn(BilledAssnGeneralDrop.Fields.BillingAccountGUID)
    ' ValueKEY and DataVALUE form the key/display pair: the account GUID is the key and the
    ' account number is shown.
    fieldsResult.Add(SelectField.Create(billingAccountGuidFieldStr, "ValueKEY", SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.Create(schDrop.Fn(BilledAssnGeneralDrop.Fields.Account_Number), "DataVALUE", SQLAggregateFunction.None))
    fieldsResult.Add(BuildOfficialUnofficialSelectField(schDrop))
    'Pull back more fields if we want all the assigned accounts
    If Not params.ChargeType.HasValue() Then
      ' With no charge type, the three allow flags are returned so the caller can see which charge
      ' kinds each account accepts; with a charge type they are tested in the WHERE clause instead
      ' and not selected.
      fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Allow_One_Time_Charges), SQLAggregateFunction.None))
      fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Allow_Recurring_Charges), SQLAggregateFunction.None))
      fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Allow_Call_Charges), SQLAggregateFunction.None))
    End If
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Organization), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.OrganizationGUID), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Acct_Misc_01), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Acct_Misc_02), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Acct_Misc_03), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Acct_Misc_04), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Acct_Misc_05), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Acct_Misc_06), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Acct_Misc_07), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Acct_Misc_08), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Acct_Misc_09), SQLAggregateFunction.None))
    fieldsResult.Add(SelectField.CreateMatching(schDrop.Fn(BilledAssnGeneralDrop.Fields.Acct_Misc_10), SQLAggregateFunction.None))
    sqlBuilder.AddSelectClauseWithFieldList(fieldsResult, False)

    'Add Tables
    sqlBuilder.AddFromClause()
    ' Left outer join so accounts with no status row are still returned; their status columns come
    ' back NULL, which the status group below accepts.
    sqlBuilder.AddLeftOuterJoin(schDrop.ViewName, schDrop.Fn(BilledAssnGeneralDrop.Fields.BillingAccountGUID), schStatus.ViewName, schStatus.Fn(BillingAccountStatusByMostRecentDateApplied.Fields.GUID, False), True, Nothing, False)

    'Add WHERE conditionals
    Dim gnd As New Group(SearchOperator.And)

    'Filter by site, also allowing accounts without a site
    Dim gndSite As New Group(SearchOperator.Or)
    ' Site matches SiteGuid OR the account's site is NULL, so an account without a site passes for
    ' any SiteGuid.
    gndSite.AddItemToSearch(New Item(schDrop.Fn(BilledAssnGeneralDrop.Fields.SiteGUID), "=", params.SiteGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
    gndSite.AddItemToSearch(New Item(schDrop.Fn(BilledAssnGeneralDrop.Fields.SiteGUID), " IS ", DBNull.Value, DbType.Guid, "", SimpleSqlFunctionType.None))
    gnd.AddGroupToSearch(gndSite)

    'Filter based on charge type parameter
    If params.ChargeType.HasValue Then
      Dim hasOneTimeCharges As Boolean
      Dim hasRecurringCharges As Boolean
      Dim hasCallCharges As Boolean
      ' Both sets the one-time and recurring flags but not the call flag. For example, Both adds
      ' Allow_One_Time_Charges = True AND Allow_Recurring_Charges = True, so an account must allow
      ' both. A value matching none of these cases leaves all three flags False and adds no charge
      ' filter.
      Select Case params.ChargeType.Value
        Case BilledAssignmentAccounts.ChargeType.Both
          hasOneTimeCharges = True
          hasRecurringCharges = True
        Case BilledAssignmentAccounts.ChargeType.Call_Charges
          hasCallCharges = True
        Case BilledAssignmentAccounts.ChargeType.One_Time_Charges
          hasOneTimeCharges = True
        Case BilledAssignmentAccounts.ChargeType.Recurring_Charges
          hasRecurringCharges = True
      End Select
      If hasOneTimeCharges Then
        'Add the filter for Allow_One_Time_Charges
        gnd.AddItemToSearch(New Item(schDrop.Fn(BilledAssnGeneralDrop.Fields.Allow_One_Time_Charges), "=", True, DbType.Boolean, "", SimpleSqlFunctionType.None))
      End If
      If hasRecurringCharges Then
        'Add the filter for Allow_Recurring_Charges 
        gnd.AddItemToSearch(New Item(schDrop.Fn(BilledAssnGeneralDrop.Fields.Allow_Recurring_Charges), "=", True, DbType.Boolean, "", SimpleSqlFunctionType.None))
      End If
      If hasCallCharges Then
        'Add the filter for Allow_Call_Charges
        gnd.AddItemToSearch(New Item(schDrop.Fn(BilledAssnGeneralDrop.Fields.Allow_Call_Charges), "=", True, DbType.Boolean, "", SimpleSqlFunctionType.None))
      End If
    End If

    'Filter out the unoffical subscriber unless the subscriber itself is selected
    Dim selectedUnofficialSub As SubscriberMain.DTOBasic = TryLoadSelectedUnofficialSubscriber(params)

    ' The organization filter applies only when the setting is off and OrgGuid is set. If it does
    ' not apply but an unofficial subscriber is selected, the ElseIf branch limits results to that
    ' subscriber's rows. If neither holds, no organization or subscriber condition is added.
    If Not orgIsFilteredBy AndAlso params.OrgGuid <> Guid.Empty Then
      'Filter by parent to allow child orgs
      Dim gndOrg = Helpers.DAOCore.Organization.RecursiveParentSearch.GetSearchWithParents(params.OrgGuid, schDrop.Fn(BilledAssnGeneralDrop.Fields.OrganizationGUID), True)

      'Also pull uplevel unoffical subscriber if there is one
      If selectedUnofficialSub IsNot Nothing Then
        ' OR group so a row passes if it matches the organization search or belongs to the
        ' selected unofficial subscriber.
        Dim gndOr As New Group(SearchOperator.Or)
        gndOr.AddGroupToSearch(gndOrg)
        gndOr.AddItemToSearch(GetSubscriberSearchItem(params, schDrop))
        gnd.AddGroupToSearch(gndOr)
      Else
        gnd.AddGroupToSearch(gndOrg)
      End If

    ElseIf selectedUnofficialSub IsNot Nothing Then
      'Only pulls back unofficial subscriber specified
      gnd.AddItemToSearch(GetSubscriberSearchItem(params, schDrop))
    End If

    ' A row passes when its status is NULL (no status row from the left join) or is not the byte
    ' value 2.
    Dim statusStr As String = schStatus.Fn(BillingAccountStatusByMostRecentDateApplied.Fields.Status, False)
    Dim gndStatus = New Group(SearchOperator.Or)
    gndStatus.AddItemToSearch(New Item(statusStr, " IS ", DBNull.Value, DbType.Byte, schStatus.ViewName, SimpleSqlFunctionType.None))
    gndStatus.AddItemToSearch(New Item(statusStr, "<>", CByte(2), DbType.Byte, schStatus.ViewName, SimpleSqlFunctionType.None))
    gnd.AddGroupToSearch(gndStatus)

    'Filter the dropdown by the DropdownFilterGuidHashSet param when it's not Nothing
    Utility.ModelHelper.AddDropdownFilterGuidHashSetToSearch(params.DropdownFilterGuidHashSet, gnd, billingAccountGuidFieldStr)

    'Add the conditionals
    sqlBuilder.AddWhereClauseFromSearchGroup(gnd, True)

    'Add the ORDER BY clause
    sqlBuilder.AddRawSQLText(" ORDER BY ")
    sqlBuilder.AddRawSQLText(schDrop.Fn(BilledAssnGeneralDrop.Fields.Account_Number))

    ' The command is disposed once the table is filled; the returned DataTable stays usable after
    ' that.
    Using command As DbCommand = sqlBuilder.BuildDbCommand(True)
      Dim dt As DataTable = dao.FillManager.FillDataTable(command, params.DropdownTableName, False, False)
      Return dt
    End Using
  End Function

  ''' <summary>
  ''' Builds SubscriberGUID = params.SubscriberGuid. It is used only when an unofficial subscriber
  ''' was found.
  ''' </summary>
  Private Function GetSubscriberSearchItem(params As IDropdownParameters, schDrop As BilledAssnGeneralDrop) As Item
    Dim subscriberStr As String = schDrop.Fn(BilledAssnGeneralDrop.Fields.SubscriberGUID)
    Return New Item(subscriberStr, "=", params.SubscriberGuid, DbType.Guid, "", SimpleSqlFunctionType.None)
  End Function

  ''' <summary>
  ''' Returns the subscriber only when a row loads for params.SubscriberGuid and its AccountType is
  ''' 0. Otherwise, including when no row is found, it returns Nothing.
  ''' </summary>
  Private Function TryLoadSelectedUnofficialSubscriber(params As IDropdownParameters) As SubscriberMain.DTOBasic
    Using dao = New StandardLoadSingle(Of SubscriberMain.DTOBasic)()
      Dim dto = dao.TryLoadDataByGuid(params.SubscriberGuid)

      If dto IsNot Nothing Then
        If dto.AccountType = 0 Then
          Return dto
        End If
      End If
    End Using

    Return Nothing

  End Function


  ''' <summary>
  ''' The CASE turns the Official column's numeric value into the enum member's name. VB's &amp;
  ''' writes the enum as its number in WHEN and its name via ToString in THEN. Values matching
  ''' neither yield NULL because there is no ELSE. The column is aliased with the Account_Type field
  ''' name.
  ''' </summary>
  Private Function BuildOfficialUnofficialSelectField(schDrop As BilledAssnGeneralDrop) As ISelectField
    Return SelectField.Create(
        "CASE " & schDrop.Fn(BilledAssnGeneralDrop.Fields.Official) & " WHEN " & Schema.BillingAccount.Account_Type.Unofficial & " THEN '" & Schema.BillingAccount.Account_Type.Unofficial.ToString & "'" & " WHEN " & Schema.BillingAccount.Account_Type.Official & " THEN '" & Schema.BillingAccount.Account_Type.Official.ToString & "'" & " END ",
        Schema.BillingAccount.Fields.Account_Type.ToString(), Nothing)
  End Function


End Class 'LoadDropdown


End Namespace 'Unique.CAIRS.Common.Helpers.DAOCore.Billing.AccountDropdown
