' Serves billed-assignment-account records: it dispatches custom action keys from a ModelState to
' handlers that read inputs from the model's HashTable and write results back, usually as
' HashTable("DataSet"). The new-row autofill infers a missing account, organization, site and
' subscriber from the account's association tables or from its subscriber record. The call-number
' list first finds or creates a billed assignment for each number, then runs the normal list and
' adds account data for those assignments. Maintenance entry points report or fix overlapping
' account ranges and delete duplicate rows. The shared lock is the only state shared across
' instances.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Billing
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CAIRS.Common.Helpers.Table.Billing
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.BillingAccount
Imports Unique.CAIRS.Common.Schema.SubscriberMain
Imports Unique.CAIRS.DAO.SystemHelper.Accounting
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.OldSet
Imports Unique.Utilities
Imports Unique.Meta.Process

''' <summary>
''' Standard list, insert, update and delete go through DAOBase, configured by Settings; the
''' overrides below add steps around them or replace them.
''' </summary>
Public Class BilledAssignmentAccount
    Inherits DAOBase

    ''' <summary>
    ''' Shared, so every instance in the process uses this one lock. Two requests for the same
    ''' unassigned call number therefore cannot both pass the "not found" check and each create a
    ''' billed assignment.
    ''' </summary>
    Private Shared m_createBASLock As New Object

    Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Configures the base class: lists sort by Billing_Start_Date descending (newest first), and
    ''' rows hang under their parent billed assignment through BilledAssignmentGuid. The two display
    ''' keys name the insert/update and list layouts used elsewhere in this class through
    ''' m_settings.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim helper As New DAOBaseHelper(New Actions.BilledAssignmentAccount, "Billed Assignment Account")
        helper.PrimarySortField = BilledAssignmentAccounts.Fields.Billing_Start_Date.ToString & " DESC"
        helper.SourceSchema = New BilledAssignmentAccounts
        helper.ParentGuidFieldName = BilledAssignmentAccounts.Fields.BilledAssignmentGuid.ToString
        helper.Displays.InsertUpdate = "BilledAssignmentAccount.InsertUpdate"
        helper.Displays.List = "BilledAssignmentAccount.List"
        Return helper
    End Function

    ''' <summary>
    ''' Keys are matched as whole strings; any key not listed falls through to the base class, so
    ''' ordinary list, insert, update and delete actions still work. Only TryFixOverlappingRecords
    ''' is registered under a DELETE key.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "BilledAssignmentAccount.LIST.GetDropdown"
                GetDropdown(p_modelState)
            Case "BilledAssignmentAccount.LIST.ResolveNewRowValues"
                Me.ResolveNewRowValues(p_modelState)
            Case "BilledAssignmentAccount.LIST.GetBilledAssignmentGuidThruSetMain"
                Me.GetBilledAssignmentGuidThruSetMain(p_modelState)
            Case "BilledAssignmentAccount.LIST.GetBilledAssignmentGuidThruCircuit"
                Me.GetBilledAssignmentGuidThruCircuit(p_modelState)
            Case "BilledAssignmentAccount.LIST.GetCircuitRecord"
                Me.GetCircuitRecord(p_modelState)
            Case "BilledAssignmentAccount.LIST.Unassigned"
                ListUnassignedValues(p_modelState)
            Case "BilledAssignmentAccount.LIST.CallNumber"
                DoListCallNumber(p_modelState)

            Case "BilledAssignmentAccount.DELETE.TryFixOverlappingRecords"
                TryFixOverlappingRecords(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Autofills a new row. It reads the current account, organization and site from the HashTable
    ''' and writes back only the values it can decide without ambiguity. It returns early, changing
    ''' nothing, when no single account can be chosen. It throws when the site cannot be reconciled
    ''' with the account. On success it also copies the account's three charge-permission flags into
    ''' the model.
    ''' </summary>
    Private Sub ResolveNewRowValues(ByVal p_modelState As Utilities.ModelState)

        Dim sch = New Schema.BilledAssignmentAccounts
        Dim acctGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable(sch.Fn(BilledAssignmentAccounts.Fields.BillingAccountGuid, False)))
        Dim orgGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable(sch.Fn(BilledAssignmentAccounts.Fields.OrganizationGuid, False)))
        Dim siteGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable(sch.Fn(BilledAssignmentAccounts.Fields.SiteGuid, False)))

        Dim acctType As Schema.BillingAccount.Account_Type
        ' No account chosen yet, so the account is inferred from the organization's account
        ' associations.
        If (acctGuid = Guid.Empty) Then
            'Find the A/C for the specified org.

            Dim accounts = ResolveNewRowValues_GetAccountsForOrg(orgGuid)

            ' An empty organization also ends up here, because GetAccountsForOrg returns an empty
            ' set for Guid.Empty without querying.
            If accounts.Count = 0 Then
                Exit Sub
            ElseIf accounts.Count > 1 Then
                ' Several accounts for the organization: keep only those whose sites include the
                ' current site. Example: accounts A, B, C, with site S linked only to A, picks A;
                ' if S is linked to A and B, the result is ambiguous and the method exits.
                Dim relevantAccounts As New HashSet(Of Guid)
                For Each candidateAccountGuid In accounts
                    ' Passing Nothing as the type makes GetSitesForAccount load each candidate's
                    ' account type itself.
                    Dim sites = ResolveNewRowValues_GetSitesForAccount(candidateAccountGuid, Nothing)
                    If sites.Contains(siteGuid) Then
                        relevantAccounts.Add(candidateAccountGuid)
                    End If

                    ' A second match already makes the choice ambiguous, so the remaining
                    ' candidates are not queried.
                    If relevantAccounts.Count > 1 Then
                        Exit For
                    End If
                Next
                If relevantAccounts.Count = 1 Then
                    acctGuid = relevantAccounts.ElementAt(0)
                Else
                    Exit Sub
                End If
            Else
                'if there is exactly one then we will use it to try filling in the site and subscriber
                acctGuid = accounts.ElementAt(0)
            End If

            ' The inferred account is written to the model before its type is loaded; both the
            ' site step and the ratio step below depend on acctGuid.
            p_modelState.HashTable(sch.Fn(BilledAssignmentAccounts.Fields.BillingAccountGuid, True)) = acctGuid

            Using accountLoader = New Helpers.DAOCore.Billing.AccountTypeLoader
                acctType = accountLoader.LoadAccountType(acctGuid)
            End Using
        Else
            ' An account is already chosen, so its type decides how its organizations are found:
            ' the association table for Source accounts, the subscriber record otherwise.
            Using accountLoader = New Helpers.DAOCore.Billing.AccountTypeLoader
                acctType = accountLoader.LoadAccountType(acctGuid)
            End Using

            Dim testOrgGuids = ResolveNewRowValues_GetOrgsForAccount(acctGuid, acctType)
            ' The current organization is kept only when it is non-empty and the account either
            ' lists no organizations or lists this one. Example: list {O1} with org O1 keeps it;
            ' org O2 or an empty org goes to the Else branch.
            If (testOrgGuids.Count <= 0 OrElse testOrgGuids.Contains(orgGuid)) AndAlso orgGuid <> Guid.Empty Then
                'The logic above checks if the currently set org is associated with the chosen account.  
                'If not, try auto-filling the org using logic similar to that on CAC pages.
            Else
                ' The organization is left alone when the recursive parent search accepts it
                ' against the account's organizations. Otherwise it is replaced by the single
                ' listed organization, or cleared when there are none or several. For a Normal
                ' account without a subscriber the list is {Guid.Empty}, so the organization
                ' becomes Guid.Empty.
                If (Not Helpers.DAOCore.Organization.RecursiveParentSearch.DetermineIfAnyOrgIsParentForChild(orgGuid, testOrgGuids)) Then
                    If testOrgGuids.Count = 1 Then
                        orgGuid = testOrgGuids.ElementAt(0)
                    Else
                        orgGuid = Guid.Empty
                    End If
                    p_modelState.HashTable(sch.Fn(BilledAssignmentAccounts.Fields.OrganizationGuid, True)) = orgGuid

                    ' Only Normal accounts get their subscriber filled, and only when the
                    ' subscriber association returns one; other types leave the subscriber field
                    ' untouched.
                    If acctType = Schema.BillingAccount.Account_Type.Normal Then
                        Dim subscriberGuid = ResolveNewRowValues__GetSubscriberGuidForAccount(acctGuid)
                        If subscriberGuid <> Guid.Empty Then
                            p_modelState.HashTable(sch.Fn(BilledAssignmentAccounts.Fields.SubscriberGuid, True)) = subscriberGuid
                        End If
                    End If
                End If
            End If
        End If

        ' Both branches reach this point with acctType already loaded, so the site lookup does not
        ' load it again.
        Dim testSiteGuids = ResolveNewRowValues_GetSitesForAccount(acctGuid, acctType)
        ' Site reconciliation: a single account site replaces a mismatched current site. A set
        ' site with no account sites is kept. Anything else throws. Example: account sites {S1,
        ' S2} with current S3, or with no site selected yet, both throw.
        If Not testSiteGuids.Contains(siteGuid) Then
            If testSiteGuids.Count = 1 Then
                siteGuid = testSiteGuids.ElementAt(0)
                p_modelState.HashTable(sch.Fn(BilledAssignmentAccounts.Fields.SiteGuid, True)) = siteGuid
            Else
                If siteGuid <> Guid.Empty AndAlso testSiteGuids.Count = 0 Then
                    'Currently, this means that we are using a fallback site.

                    'This logic might eventually lead us to try filling in with the fallback site.
                Else
                    Throw New Utilities.UniqueException("The currently selected site is not associated with the account to autofill.  Unable to automatically select the account.")
                End If
            End If
        End If


        ' Writes the permissions under the BillingAccount field names, not this table's, so the
        ' detail form can read them as separate flags next to the row values.
        If acctGuid <> Guid.Empty Then
            'Grab the billing ratios to be able to populate those stuff in the detail form.
            Using acctLoader = New LoadBillingAccountByGuid
                Dim billingAcct As Table.Billing.Account.FieldValueClass = acctLoader.LoadBillingAccount(acctGuid)
                p_modelState.HashTable(Schema.BillingAccount.Fields.Allow_One_Time_Charges.ToString()) = billingAcct.OneTimeCharges
                p_modelState.HashTable(Schema.BillingAccount.Fields.Allow_Recurring_Charges.ToString()) = billingAcct.RecurringCharges
                p_modelState.HashTable(Schema.BillingAccount.Fields.Allow_Call_Charges.ToString()) = billingAcct.CallCharges
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Returns the organizations an account applies to. Source accounts use the organization
    ''' association table. Any other type goes through the account's subscriber to that subscriber's
    ''' OrganizationGUID. Because the Else branch adds its result unconditionally, a missing
    ''' subscriber or a null organization yields the set {Guid.Empty} instead of an empty set.
    ''' </summary>
    Private Function ResolveNewRowValues_GetOrgsForAccount(ByVal accountGuid As Guid, ByVal acctType As Schema.BillingAccount.Account_Type) As HashSet(Of Guid)

        Dim returnVal As New HashSet(Of Guid)

        If acctType = Schema.BillingAccount.Account_Type.Source Then
            returnVal = ResolveNewRowValues_GetOrgsForAccount_ByAssoc(accountGuid)
        Else
            Dim subscriberGuid = ResolveNewRowValues__GetSubscriberGuidForAccount(accountGuid)

            Dim orgGuid = ResolveNewRowValues__GetGuidFieldForSubscriber(subscriberGuid, SubscriberMain.Fields.OrganizationGUID)
            returnVal.Add(orgGuid)
        End If

        Return returnVal
    End Function
    ''' <summary>
    ''' Runs SELECT OrganizationGuid FROM the association table WHERE BillingAccountGuid matches, as
    ''' a parameterized Guid expression. Every row is collected, and the HashSet drops duplicates.
    ''' </summary>
    Private Function ResolveNewRowValues_GetOrgsForAccount_ByAssoc(ByVal bacGuid As Guid) As HashSet(Of Guid)
        Dim sch As New Schema.BillingAccountOrgAssoc
        Dim returnVal As New HashSet(Of Guid)
        Dim m_conMan As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim booSelect As ICommandBuilder = m_conMan.CreateCommandBuilder

        booSelect.AddSelectClause()
        booSelect.AddRawSQLText(sch.Fn(Schema.BillingAccountOrgAssoc.Fields.OrganizationGuid, False))
        booSelect.AddFromClause()
        booSelect.AddRawSQLText(sch.TableName)
        booSelect.AddWhereClause()
        booSelect.AddSQLExpression(sch.Fn(Schema.BillingAccountOrgAssoc.Fields.BillingAccountGuid, False), "=", bacGuid, DbType.Guid)

        Using cmd As System.Data.Common.DbCommand = booSelect.BuildDbCommand(True)
            Using reader As System.Data.Common.DbDataReader = m_conMan.ExecutionManager.ExecuteReader(cmd)
                While reader.Read
                    returnVal.Add(reader.GetGuid(0))
                End While
            End Using
        End Using

        Return returnVal
    End Function
    Private Function ResolveNewRowValues_GetAccountsForOrg(ByVal orgGuid As Guid) As HashSet(Of Guid)
        Dim returnVal As New HashSet(Of Guid)
        ' Skips the query for an empty organization, so callers get an empty set and treat it as
        ' "no account found".
        If orgGuid = Guid.Empty Then
            Return returnVal
        End If

        returnVal = ResolveNewRowValues_GetAccountsForOrg_ByAssoc(orgGuid)

        Return returnVal
    End Function
    ''' <summary>
    ''' Returns the sites an account covers. A null type is loaded first. Source accounts read the
    ''' site association table; other types use the SiteGUID of the account's subscriber. An empty
    ''' subscriber site is not added, so this set, unlike the organization set, can be empty for
    ''' non-source accounts.
    ''' </summary>
    Private Function ResolveNewRowValues_GetSitesForAccount(ByVal bacGuid As Guid, ByVal acctType As Schema.BillingAccount.Account_Type?) As HashSet(Of Guid)
        Dim returnVal As New HashSet(Of Guid)

        If Not acctType.HasValue Then
            Using loader = New Helpers.DAOCore.Billing.AccountTypeLoader
                acctType = loader.LoadAccountType(bacGuid)

            End Using
        End If

        If acctType.Value = Schema.BillingAccount.Account_Type.Source Then
            Dim sch As New Schema.BillingAccountSiteAssoc
            Dim m_conMan As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
            Dim booSelect As ICommandBuilder = m_conMan.CreateCommandBuilder

            booSelect.AddSelectClause()
            booSelect.AddRawSQLText(sch.Fn(Schema.BillingAccountSiteAssoc.Fields.SiteGuid, False))
            booSelect.AddFromClause()
            booSelect.AddRawSQLText(sch.TableName)
            booSelect.AddWhereClause()
            booSelect.AddSQLExpression(sch.Fn(Schema.BillingAccountSiteAssoc.Fields.BillingAccountGuid, False), "=", bacGuid, DbType.Guid)

            Using cmd As System.Data.Common.DbCommand = booSelect.BuildDbCommand(True)
                Using reader As System.Data.Common.DbDataReader = m_conMan.ExecutionManager.ExecuteReader(cmd)
                    While reader.Read
                        returnVal.Add(reader.GetGuid(0))
                    End While
                End Using
            End Using
        Else
            Dim subscriberGuid = ResolveNewRowValues__GetSubscriberGuidForAccount(bacGuid)

            Dim siteGuid = ResolveNewRowValues__GetGuidFieldForSubscriber(subscriberGuid, SubscriberMain.Fields.SiteGUID)

            If siteGuid <> Guid.Empty Then
                returnVal.Add(siteGuid)
            End If
        End If

        Return returnVal
    End Function
    ''' <summary>
    ''' Reads one Guid column, chosen by whichGuidField, from the subscriber row with the given
    ''' GUID. An empty subscriber returns Guid.Empty without querying. Null values are skipped, so
    ''' the result is the first non-null value, or Guid.Empty when there is none.
    ''' </summary>
    Private Function ResolveNewRowValues__GetGuidFieldForSubscriber(ByVal subscriberGuid As Guid, ByVal whichGuidField As SubscriberMain.Fields) As Guid
        If subscriberGuid <> Guid.Empty Then
            Dim sch As New SubscriberMain
            Dim m_conMan As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
            Dim booSelect As ICommandBuilder = m_conMan.CreateCommandBuilder

            booSelect.AddSelectClause()
            booSelect.AddRawSQLText(sch.Fn(whichGuidField, False))
            booSelect.AddFromClause()
            booSelect.AddRawSQLText(sch.TableName)
            booSelect.AddWhereClause()
            booSelect.AddSQLExpression(sch.Fn(SubscriberMain.Fields.GUID, False), "=", subscriberGuid, DbType.Guid)

            Using cmd As System.Data.Common.DbCommand = booSelect.BuildDbCommand(True)
                Using reader As System.Data.Common.DbDataReader = m_conMan.ExecutionManager.ExecuteReader(cmd)
                    While reader.Read
                        If reader.IsDBNull(0) Then
                            'nothing to return for a null value, so keep reading
                        Else
                            Return reader.GetGuid(0)

                        End If
                    End While
                End Using
            End Using
        End If

        Return Guid.Empty
    End Function
    ''' <summary>
    ''' Returns the subscriber from the first association row for the account, or Guid.Empty when
    ''' there is none. The query has no ORDER BY, so with several associations the returned
    ''' subscriber follows whatever order the database yields.
    ''' </summary>
    Private Function ResolveNewRowValues__GetSubscriberGuidForAccount(ByVal bacGuid As Guid) As Guid
        Dim sch As New Schema.BillingAccountSubscriberAssoc
        Dim m_conMan As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim booSelect As ICommandBuilder = m_conMan.CreateCommandBuilder

        booSelect.AddSelectClause()
        booSelect.AddRawSQLText(sch.Fn(Schema.BillingAccountSubscriberAssoc.Fields.SubscriberGuid, False))
        booSelect.AddFromClause()
        booSelect.AddRawSQLText(sch.TableName)
        booSelect.AddWhereClause()
        booSelect.AddSQLExpression(sch.Fn(Schema.BillingAccountSubscriberAssoc.Fields.BillingAccountGuid, False), "=", bacGuid, DbType.Guid)

        Using cmd As System.Data.Common.DbCommand = booSelect.BuildDbCommand(True)
            Using reader As System.Data.Common.DbDataReader = m_conMan.ExecutionManager.ExecuteReader(cmd)
                ' Returning inside the While exits both Using blocks, which disposes the reader
                ' and the command before the value reaches the caller.
                While reader.Read
                    Return reader.GetGuid(0)
                End While
            End Using
        End Using


        Return Guid.Empty
    End Function
    ''' <summary>
    ''' The reverse of GetOrgsForAccount_ByAssoc: selects BillingAccountGuid from the same
    ''' association table, filtered by OrganizationGuid.
    ''' </summary>
    Private Function ResolveNewRowValues_GetAccountsForOrg_ByAssoc(ByVal orgGuid As Guid) As HashSet(Of Guid)
        Dim returnVal As New HashSet(Of Guid)
        Dim sch As New Schema.BillingAccountOrgAssoc
        Dim m_conMan As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim booSelect As ICommandBuilder = m_conMan.CreateCommandBuilder

        booSelect.AddSelectClause()
        booSelect.AddRawSQLText(sch.Fn(Schema.BillingAccountOrgAssoc.Fields.BillingAccountGuid, False))
        booSelect.AddFromClause()
        booSelect.AddRawSQLText(sch.TableName)
        booSelect.AddWhereClause()
        booSelect.AddSQLExpression(sch.Fn(Schema.BillingAccountOrgAssoc.Fields.OrganizationGuid, False), "=", orgGuid, DbType.Guid)

        Using cmd As System.Data.Common.DbCommand = booSelect.BuildDbCommand(True)
            Using reader As System.Data.Common.DbDataReader = m_conMan.ExecutionManager.ExecuteReader(cmd)
                While reader.Read
                    returnVal.Add(reader.GetGuid(0))
                End While
            End Using
        End Using

        Return returnVal
    End Function
    ''' <summary>
    ''' Scans account records for overlapping date ranges and returns the findings as
    ''' HashTable("DataSet"). The two DBUtility flags pick the behavior. Fix+report-all gives
    ''' FixIfInvalid_ReportOnAllErrors, fix alone gives FixIfInvalid_ReportIfCantFix, and without
    ''' fix gives ReportIfInvalid, where the report flag is ignored.
    ''' </summary>
    Private Sub TryFixOverlappingRecords(ByVal p_modelState As Utilities.ModelState)
        Dim overlappingRecords As DataTable
        Dim scanBehavior As TryFixOverlappingAccountManagement.Behavior

        ' The HashTable values are used directly as Booleans; a missing key yields Nothing, which
        ' converts to False, so omitting both flags means report only.
        If p_modelState.HashTable("DBUtility_FixErrors") Then
            If p_modelState.HashTable("DBUtility_ReportOnFixedErrors") Then
                scanBehavior = TryFixOverlappingAccountManagement.Behavior.FixIfInvalid_ReportOnAllErrors
            Else
                scanBehavior = TryFixOverlappingAccountManagement.Behavior.FixIfInvalid_ReportIfCantFix
            End If
        Else
            scanBehavior = TryFixOverlappingAccountManagement.Behavior.ReportIfInvalid
        End If

        Dim man = DAOFactory.CreateGeneralDAOManager(Nothing)
        ' The connection is opened without a transaction, and the scan command is disposed before
        ' its connection.
        Using conMan = man.CreateConnectionManager(ConnectionInitializationBehavior.TransactionNotNeeded)
            Using cmd = New TryFixOverlappingAccountManagement(conMan)
                overlappingRecords = cmd.FindInvalidRanges(scanBehavior)
            End Using
        End Using

        ' The result table becomes the first table of a new DataSet, matching the Tables(0)
        ' convention the other handlers use.
        Dim ds As DataSet = New DataSet
        ds.Tables.Add(overlappingRecords)
        p_modelState.HashTable("DataSet") = ds

    End Sub
    ''' <summary>
    ''' Builds the list for call-number charges. The order matters: billed-assignment guids must
    ''' exist on every number entry before they are collected, and the inner list must run before
    ''' account data can be loaded into its table. The result is stored in the caller's model, with
    ''' dropdown tables rebuilt.
    ''' </summary>
    Private Sub DoListCallNumber(ByVal p_modelState As Utilities.ModelState)
        DoListCallNumber_LoadOrCreateBilledAssignmentRecordGuids(p_modelState)
        Dim numberGuids As List(Of Guid) = DoListCallNumber_GetNumberGuids(p_modelState)

        ' A separate model state keeps the inner DoList from disturbing the caller's HashTable. It
        ' uses the list action key and an empty GUID, with on-demand loading requested.
        Dim tempModelState As New Utilities.ModelState(Me.m_settings.Actions.ListKey)
        tempModelState.HashTable("GUID") = Guid.Empty
        tempModelState.HashTable("LoadOnDemand_Request") = True
        tempModelState.HashTable("SearchController_UseSearchOnDemand") = True
        ' Presetting ChargeType to CallNumber makes the DoList override take its value instead of
        ' querying BilledAssignment by the empty GUID. CallNumber matches neither SetMain nor
        ' Number there, so no organization or subscriber column is hidden.
        tempModelState.HashTable(Schema.BilledAssignment.Fields.ChargeType.ToString) = DTO.Table.BilledAssignment.ItemType.CallNumber
        Me.DoList(tempModelState)

        Dim tempds As DataSet = DirectCast(tempModelState.HashTable("DataSet"), DataSet)

        Dim listTable As DataTable = tempds.Tables(0)
        ' The ChargeType column is shown only when the caller asks for all charge types; a missing
        ' or unreadable flag counts as False.
        Dim booIncludeAllChargeTypes = ConvHelper.TryBoolean(p_modelState.HashTable("BilledAssignment2_IncludeAllChargeTypes"), False)
        Display.Properties.ColumnVisible(listTable.Columns(BilledAssignmentAccounts.Fields.ChargeType.ToString), True) = booIncludeAllChargeTypes

        ' The guid list holds one entry per number, including Guid.Empty for numbers whose site
        ' could not be resolved and the unchanged value for blank numbers.
        Using cmdLoadMgmt = New Helpers.DAOCore.Billing.LoadAccountManagementForAssignment
            cmdLoadMgmt.LoadTableMultipleValues(numberGuids, listTable)
        End Using

        ' The same DataSet object is handed to the dropdown builder below, so storing it in the
        ' model first does not miss what that builder adds.
        p_modelState.HashTable("DataSet") = tempds

        ' Finally, send back the DS with added dropdown tables.
        Me.RemoveDropdownTablesFromDataset(tempds, True)
        ' The inner list's dropdown tables were removed just above, so the builder rebuilds them
        ' against the list layout with the caller's model and privileges.
        Dim dropdownBuilder As New DropDowns(tempds, listTable.TableName, Me.m_UserPrivs, p_modelState)
        dropdownBuilder.BuildDropDown(m_settings.Displays.List, m_settings.SourceSchema, Nothing, Nothing, p_modelState, listTable.TableName, False)
    End Sub

    ''' <summary>
    ''' Collects BilledAssignmentGuid from every entry in the number dictionary, in dictionary
    ''' enumeration order, with no filtering. It only gives useful values after
    ''' LoadOrCreateBilledAssignmentRecordGuids has filled them.
    ''' </summary>
    Friend Shared Function DoListCallNumber_GetNumberGuids(ByVal p_modelState As Utilities.ModelState) As List(Of Guid)
        Dim dicNumberInfo = DoListCallNumber_GetNumberListFromModel(p_modelState)
        Dim returnVal As New List(Of Guid)

        For Each item In dicNumberInfo
            returnVal.Add(item.Value.BilledAssignmentGuid)
        Next
        Return returnVal

    End Function
    ''' <summary>
    ''' Fills BilledAssignmentGuid on each number entry in place, so the dictionary stored in the
    ''' model carries the results. A missing dictionary fails at the For Each. The three commands
    ''' share one connection opened without a transaction, and they are disposed in reverse order of
    ''' creation.
    ''' </summary>
    Friend Shared Sub DoListCallNumber_LoadOrCreateBilledAssignmentRecordGuids(ByVal p_modelState As Utilities.ModelState)
        Dim dicNumberInfo = DoListCallNumber_GetNumberListFromModel(p_modelState)

        Dim connectionManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim siteGuidFound As Boolean = False
        Using conMan = connectionManager.CreateConnectionManager(ConnectionInitializationBehavior.TransactionNotNeeded)
            Using cmdLoadAssnGuid = CreateLoadAssnGuidCommand(conMan)
                Using cmdCreate = New Helpers.DAOCore.Billing.CreateBilledAssignment(conMan)
                    Using cmdLookupPrimarySiteGuidForListing = New GetPrimaryBillingSiteForNumberPlanListingGUID(conMan)


                        ' siteGuidFound is reassigned for each number; it never carries over from
                        ' a previous entry.
                        For Each keyValuePair In dicNumberInfo
                            Dim item = keyValuePair.Value
                            ' Blank numbers are skipped entirely, so their BilledAssignmentGuid
                            ' keeps whatever value it had before this call.
                            If item.IsNumberBlank Then
                                Continue For
                            End If
                            ' The site must be resolved first, because both the by-site lookup and
                            ' the creation of a new assignment use item.SiteGuid.
                            siteGuidFound = UpdateSiteGuidForCallNumber(cmdLoadAssnGuid, cmdLookupPrimarySiteGuidForListing, item, p_modelState)
                            If siteGuidFound Then
                                item.BilledAssignmentGuid = LoadOrCreateSingleBilledAssignment(cmdLoadAssnGuid, cmdCreate, item)
                            Else
                                item.BilledAssignmentGuid = Guid.Empty
                            End If
                        Next

                    End Using
                End Using
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Double-checked creation. The first lookup runs without the lock for the common case where
    ''' the assignment exists. The second lookup repeats it under the lock, because another thread
    ''' may have created the record in between. The lock only covers this process, not other
    ''' processes writing to the same database.
    ''' </summary>
    Private Shared Function LoadOrCreateSingleBilledAssignment(cmdLoadAssnGuid As Billing.LoadBilledAssignmentGuid, ByVal cmdCreateAssn As Billing.CreateBilledAssignment, ByVal numberInfo As CalledNumberDirectoryInfo) As Guid
        Dim returnVal As Guid = LoadAssnGuidForCallNumber(cmdLoadAssnGuid, numberInfo)
        If returnVal = Guid.Empty Then
            SyncLock m_createBASLock
                returnVal = LoadAssnGuidForCallNumber(cmdLoadAssnGuid, numberInfo)
                If returnVal = Guid.Empty Then
                    ' A new assignment is typed CallNumber, starts at today's date with no time
                    ' part, and takes the entry's site.
                    returnVal = cmdCreateAssn.AddRecord(numberInfo.DirectoryNumber, DTO.Table.BilledAssignment.ItemType.CallNumber, Now.Date, numberInfo.SiteGuid, Guid.Empty)
                End If
            End SyncLock
        End If
        Return returnVal
    End Function
    ''' <summary>
    ''' Only the by-site mode changes the site. It takes the primary billing site of the number's
    ''' plan listing. If that is empty, it falls back to the model's "Site_GUID", and it returns
    ''' False when that is empty too. Example: listing site empty and Site_GUID = S gives
    ''' item.SiteGuid = S and True. In plain mode it always returns True and leaves SiteGuid
    ''' unchanged.
    ''' </summary>
    Private Shared Function UpdateSiteGuidForCallNumber(cmdLoadAssnGuid As Billing.LoadBilledAssignmentGuid, cmdLookupListingBillingSite As GetPrimaryBillingSiteForNumberPlanListingGUID, ByVal item As DTOBasic.Billing.CalledNumberDirectoryInfo, ByVal p_modelState As Utilities.ModelState) As Boolean

        If TypeOf cmdLoadAssnGuid Is Billing.LoadBilledAssignmentGuidBySite Then
            item.SiteGuid = cmdLookupListingBillingSite.GetPrimaryBillingSiteGuid(item.NumberPlanListingGuid)
            If item.SiteGuid = Guid.Empty Then
                Dim siteGuidOld = GuidHelper.ObjectToGuid(p_modelState.HashTable("Site_GUID"))
                'if the site on the number plan is set to nothing, then try to use the site on the call record
                If siteGuidOld = Guid.Empty Then
                    Return False
                Else
                    item.SiteGuid = siteGuidOld
                End If
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' The system setting chooses between plain lookup by number and lookup by number plus site. A
    ''' missing or unparseable setting defaults to False, which means the plain command.
    ''' </summary>
    Private Shared Function CreateLoadAssnGuidCommand(ByVal conManager As IConnectionManager) As Billing.LoadBilledAssignmentGuid
        Dim booUseSiteInBillingRecords As Boolean = ConvHelper.TryBoolean(SystemSettings.GetSystemSetting("Use Primary Billing Site in Number Plan for Call Record Update"), False)
        If booUseSiteInBillingRecords Then
            Return New Billing.LoadBilledAssignmentGuidBySite(conManager)
        Else
            Return New Billing.LoadBilledAssignmentGuid(conManager)
        End If
    End Function
    ''' <summary>
    ''' The runtime type of the command picks the lookup. The by-site subclass includes the entry's
    ''' site, so the same number can map to different assignments per site.
    ''' </summary>
    Private Shared Function LoadAssnGuidForCallNumber(ByVal cmdLoadAssnGuid As Billing.LoadBilledAssignmentGuid, ByVal item As DTOBasic.Billing.CalledNumberDirectoryInfo) As Guid
        Dim cmdLoadAssnGuidBySite As Billing.LoadBilledAssignmentGuidBySite = TryCast(cmdLoadAssnGuid, Billing.LoadBilledAssignmentGuidBySite)
        If cmdLoadAssnGuidBySite IsNot Nothing Then
            Return cmdLoadAssnGuidBySite.LoadGuidBySite(item.DirectoryNumber, DTO.Table.BilledAssignment.ItemType.CallNumber, item.SiteGuid)
        Else
            Return cmdLoadAssnGuid.LoadGuid(item.DirectoryNumber, DTO.Table.BilledAssignment.ItemType.CallNumber)
        End If
    End Function

    ''' <summary>
    ''' DirectCast returns Nothing when the key is absent and throws InvalidCastException when the
    ''' key holds any other type.
    ''' </summary>
    Private Shared Function DoListCallNumber_GetNumberListFromModel(ByVal p_modelState As Utilities.ModelState) As Dictionary(Of String, DTOBasic.Billing.CalledNumberDirectoryInfo)
        Return DirectCast(p_modelState.HashTable("BilledAssignment_ListOfCallNumbers"), Dictionary(Of String, DTOBasic.Billing.CalledNumberDirectoryInfo))
    End Function

    ''' <summary>
    ''' For imports (when ImportExternalData.IsCaller is present), shows BilledAssignmentGuid as a
    ''' dropdown and adds an Item_Type column from the BilledAssignment schema, with its enum
    ''' dropdown.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        Dim dt As DataTable
        Dim scmBask As BilledAssignmentAccounts
        Dim scmBAS As Schema.BilledAssignment
        Dim dropdownTable As DataTable
        Dim referenceColumn As DataColumn

        ' The base method runs first, because the code below reads the DataSet it places in the
        ' model.
        MyBase.DoInsertBegin(p_modelState)

        ' IsCaller-specific columns: BilledAssignment.Item_Type and BilledAssignmentAccounts.BilledAssignmentGuid

        If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
            ' Get the table reference
            dt = DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables(0)

            ' Get the schemas
            scmBask = New BilledAssignmentAccounts
            ' These two schema objects only supply column names and the table name; no data is
            ' loaded through them.
            scmBAS = New Schema.BilledAssignment

            ' Build the new column for the dropdown
            Display.Properties.ColumnVisible(dt.Columns(scmBask.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGuid, False)), True) = True
            ' The caption is derived from the column name through the display formatter, not from
            ' a stored label.
            dt.Columns(scmBask.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGuid, False)).Caption = StringManip.FormatVariableNameForDisplay(scmBask.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGuid, False))
            Display.Properties.ColumnIsDropdown(dt.Columns(scmBask.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGuid, False))) = True

            ' The BilledAssignmentGuid dropdown table starts with only its ValueKEY/DataVALUE
            ' columns and no rows.
            dropdownTable = New DataTable(Display.Properties.DropDownTableName(scmBask.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGuid, False)))
            dropdownTable.Columns.Add("ValueKEY")
            dropdownTable.Columns.Add("DataVALUE")
            DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables.Add(dropdownTable)

            ' Build the new column for the dropdown
            dt.Columns.Add(scmBAS.Fn(Schema.BilledAssignment.Fields.Item_Type, False))
            ' Item_Type belongs to the BilledAssignment schema, not to this table; DoInsert
            ' removes the column again before the base insert runs.
            referenceColumn = dt.Columns(scmBAS.Fn(Schema.BilledAssignment.Fields.Item_Type, False))
            referenceColumn.Caption = StringManip.FormatVariableNameForDisplay(scmBAS.Fn(Schema.BilledAssignment.Fields.Item_Type, False))
            ' Disallowing nulls makes every imported row supply an Item_Type.
            referenceColumn.AllowDBNull = False
            referenceColumn = Nothing

            Display.Properties.ColumnIsDropdown(dt.Columns(scmBAS.Fn(Schema.BilledAssignment.Fields.Item_Type, False))) = True
            Dim ddMadge As New DropdownHelper
            ' The Item_Type dropdown is built from the ItemType enum values, not from a database
            ' query.
            DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables.Add(ddMadge.BuildEnumDropdown(scmBAS.Fn(Schema.BilledAssignment.Fields.Item_Type, False), GetType(DTO.Table.BilledAssignment.ItemType)))

            ' Free these resources.
            dt = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Removes the Item_Type column added by DoInsertBegin, when present, so the base insert only
    ''' receives this table's columns. Without this step, the extra column would reach the base
    ''' insert.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)

        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim billAssnSchema As New Schema.BilledAssignment
        ' Remove the bas.Item_Type column
        If ds.Tables(0).Columns.Contains(billAssnSchema.Fn(Schema.BilledAssignment.Fields.Item_Type, False)) Then ds.Tables(0).Columns.Remove(billAssnSchema.Fn(Schema.BilledAssignment.Fields.Item_Type, False))
        ds = Nothing

        ' Setting the local to Nothing does not undo the removal; the column is gone from the
        ' DataSet that is still held in the model.
        MyBase.DoInsert(p_modelState)

    End Sub

    ''' <summary>
    ''' Account associations are removed before the base delete runs, while the deleted rows are
    ''' still present in the DataSet with their original values.
    ''' </summary>
    Protected Overrides Sub DoDelete(p_ModelState As Utilities.ModelState)
        RemoveBilledAssignmentAccountReferences(p_ModelState)
        MyBase.DoDelete(p_ModelState)
    End Sub
    Private Sub RemoveBilledAssignmentAccountReferences(p_ModelState As Utilities.ModelState)
        ' The DataSet comes from the model and is expected to contain rows already marked Deleted.
        Dim ds = DirectCast(p_ModelState.HashTable("DataSet"), DataSet)
        Dim billingAssignmentAccountGuid As Guid
        Using deleteHelper As New SystemHelper.Accounting.BilledAssignmentAccountDeleteHelper(Me)
            For Each r As DataRow In ds.Tables(0).Rows
                If r.RowState = DataRowState.Deleted Then
                    If ds.Tables(0).Columns.Contains("GUID") Then
                        ' A row in the Deleted state only exposes its Original version; reading
                        ' the current value would throw DeletedRowInaccessibleException.
                        billingAssignmentAccountGuid = CType(r("GUID", DataRowVersion.Original), Guid)
                        deleteHelper.RemoveAssignedAccountAssociation(billingAssignmentAccountGuid)
                    End If
                End If
            Next
        End Using
    End Sub
    ''' <summary>
    ''' Runs the standard list, then hides columns based on the assignment's charge type.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)
        DoList_HideOrgOrSubscriberIfNecessary(p_modelState)
    End Sub

    ''' <summary>
    ''' Replaces the base update entirely; all saving goes through the account-management change
    ''' helper, and MyBase.DoUpdate is not called.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        DynamicBilling.Maintenance.AccountManagementChangeHelper.SaveChanges(p_modelState)
    End Sub
    Protected Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As Utilities.ModelState, ByVal allowAnyChange As Boolean)
        MyBase.DoUpdate_UpdateData(p_modelState, allowAnyChange)
    End Sub


    ''' <summary>
    ''' Hides the organization and subscriber columns in the list. The charge type comes from the
    ''' model's ChargeType key when present; otherwise it is read from the Item_Type of the
    ''' BilledAssignment row whose GUID is in the model, defaulting to SetMain when that value is
    ''' null or cannot be converted.
    ''' </summary>
    Private Sub DoList_HideOrgOrSubscriberIfNecessary(ByVal p_modelState As Utilities.ModelState)
        ' A missing GUID converts to Guid.Empty, which then drives the lookup of the assignment
        ' type.
        Dim basAcctGuid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim assnType As DTO.Table.BilledAssignment.ItemType
        Dim fieldName As String

        fieldName = Schema.BilledAssignment.Fields.ChargeType.ToString
        If p_modelState.HashTable.Contains(fieldName) Then
            assnType = CType(p_modelState.HashTable(fieldName), DTO.Table.BilledAssignment.ItemType)
        Else
            assnType = ConvHelper.TryByte(ExecuteScalarByRecord(New DAOHelper(Nothing, Nothing, Nothing), "BilledAssignment", Schema.BilledAssignment.Fields.Item_Type.ToString, basAcctGuid, "GUID", False), DTO.Table.BilledAssignment.ItemType.SetMain) ' Need to use nothing,nothing,nothing due to the overload from DAOBase.
        End If

        ' Writes the resolved type back to the model, so later steps read it without another
        ' query.
        p_modelState.HashTable(Schema.BilledAssignment.Fields.ChargeType.ToString) = assnType
        Dim hide_orgGuid As Boolean = False
        Dim hide_subscriberGuid As Boolean = False

        ' SetMain hides only the subscriber column, Number hides both, and every other type,
        ' CallNumber included, hides nothing.
        Select Case assnType
            Case DTO.Table.BilledAssignment.ItemType.SetMain
                hide_subscriberGuid = True
            Case DTO.Table.BilledAssignment.ItemType.Number
                hide_subscriberGuid = True
                hide_orgGuid = True
        End Select


        If hide_orgGuid OrElse hide_subscriberGuid Then
            Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
            Dim listTable As DataTable = ds.Tables(0)
            For Each column As DataColumn In listTable.Columns
                Select Case column.ColumnName
                    Case BilledAssignmentAccounts.Fields.OrganizationGuid.ToString
                        If hide_orgGuid Then
                            Display.Properties.ColumnVisible(column, True) = False
                        End If
                    Case BilledAssignmentAccounts.Fields.SubscriberGuid.ToString
                        If hide_subscriberGuid Then
                            Display.Properties.ColumnVisible(column, True) = False
                        End If
                End Select
            Next
        End If

    End Sub

    ''' <summary>
    ''' Finds the billed assignment linked to the set-main record in HashTable("SetMainGUID"). The
    ''' inner join keeps only associations whose set-main row exists. The first column of the first
    ''' row is stored in "BilledAssignment_GUID", where GetCircuitRecord reads it.
    ''' </summary>
    Private Sub GetBilledAssignmentGuidThruSetMain(ByVal p_modelState As Utilities.ModelState)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As System.Data.Common.DbCommand

        Dim booCmd As New DAOHelper.DAOCommandBuilder(helper)

        Dim accountSchema As New BilledAssignmentSetMainAssoc()
        Dim setMainSchema As New Schema.SetMain

        Dim assnFN = accountSchema.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGuid, False)
        Dim setMainFN = accountSchema.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGuid, False)
        Dim setMainGuid As Guid = CType(p_modelState.HashTable("SetMainGUID"), Guid)
        Dim returnGuid As Guid

        booCmd.AddRawSQLText("SELECT ")
        booCmd.AddRawSQLText(accountSchema.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGuid, False))
        booCmd.AddRawSQLText(" FROM ")
        ' SQLInnerJoin builds the FROM text joining the association's SetMainGuid to the GUID
        ' column of SetMain.
        booCmd.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(accountSchema.TableName, accountSchema.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGuid, False), setMainSchema.TableName, setMainSchema.Fn(Schema.SetMain.Fields.GUID, False), True, Nothing, False))
        booCmd.AddRawSQLText(" WHERE ")
        booCmd.AddSQLExpression(accountSchema.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGuid, False), "=", setMainGuid, DbType.Guid)

        cmd = booCmd.BuildDbCommand(True)
        ' With several matching associations, the row that comes back depends on database order,
        ' because there is no ORDER BY.
        returnGuid = CType(helper.DB.ExecuteScalar(cmd), Guid)
        p_modelState.HashTable("BilledAssignment_GUID") = returnGuid

    End Sub

    ''' <summary>
    ''' Same as the set-main version, joining the circuit association to the circuit table on
    ''' CircuitGuid, with the circuit taken from "Circuit_GUID".
    ''' </summary>
    Private Sub GetBilledAssignmentGuidThruCircuit(ByVal p_modelState As Utilities.ModelState)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As System.Data.Common.DbCommand

        Dim booCmd As New DAOHelper.DAOCommandBuilder(helper)

        Dim accountSchema As New BilledAssignmentCircuitAssoc()
        Dim circuitSchema As New Schema.Circuit

        Dim assnFN = accountSchema.Fn(BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGuid, False)
        Dim circuitFN = accountSchema.Fn(BilledAssignmentCircuitAssoc.Fields.CircuitGuid, False)
        Dim circuitGuid As Guid = CType(p_modelState.HashTable("Circuit_GUID"), Guid)
        Dim returnGuid As Guid

        booCmd.AddRawSQLText("SELECT ")
        booCmd.AddRawSQLText(accountSchema.Fn(BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGuid, False))
        booCmd.AddRawSQLText(" FROM ")
        booCmd.AddRawSQLText(Utilities.ADOMod.SQLInnerJoin(accountSchema.TableName, accountSchema.Fn(BilledAssignmentCircuitAssoc.Fields.CircuitGuid, False), circuitSchema.TableName, circuitSchema.Fn(Schema.Circuit.Fields.CircuitGuid, False), True, Nothing, False))
        booCmd.AddRawSQLText(" WHERE ")
        booCmd.AddSQLExpression(accountSchema.Fn(BilledAssignmentCircuitAssoc.Fields.CircuitGuid, False), "=", circuitGuid, DbType.Guid)

        cmd = booCmd.BuildDbCommand(True)
        returnGuid = CType(helper.DB.ExecuteScalar(cmd), Guid)
        p_modelState.HashTable("BilledAssignment_GUID") = returnGuid

    End Sub

    ''' <summary>
    ''' Loads the account rows of one billed assignment, matching BilledAssignmentGuid against
    ''' HashTable("BilledAssignment_GUID"), the key the two GetBilledAssignmentGuidThru handlers
    ''' fill. A non-empty "BillingAccountGUID" narrows the rows to one account; when it is empty,
    ''' all of the assignment's rows are returned.
    ''' </summary>
    Private Sub GetCircuitRecord(ByVal p_modelState As Utilities.ModelState)
        Dim acctGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("BillingAccountGUID"))
        Dim booGUID As Guid = CType(p_modelState.HashTable("BilledAssignment_GUID"), Guid)

        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As System.Data.Common.DbCommand
        Dim ds As System.Data.DataSet

        Dim booCmd As New DAOHelper.DAOCommandBuilder(helper)

        Dim accountSchema As New BilledAssignmentAccounts
        Dim circuitFieldName = accountSchema.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGuid, False)

        Dim acctSchema As New Schema.BillingAccount
        Dim bilSchema As New Schema.BilledAssignment
        Dim setValAcctGUID = accountSchema.Fn(BilledAssignmentAccounts.Fields.BillingAccountGuid, False)
        Dim circuitSch As New Schema.Circuit
        Dim circuitValue = circuitSch.Fn(Schema.Circuit.Fields.CircuitGuid, False)

        booCmd.AddRawSQLText("SELECT ")
        ' Only the nine listed columns are selected, each qualified with the table name; the last
        ' one carries no trailing comma.
        booCmd.AddRawSQLText(accountSchema.TableName & "." & accountSchema.Fn(BilledAssignmentAccounts.Fields.GUID, False) & ",")
        booCmd.AddRawSQLText(accountSchema.TableName & "." & accountSchema.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGuid, False) & ",")
        booCmd.AddRawSQLText(accountSchema.TableName & "." & accountSchema.Fn(BilledAssignmentAccounts.Fields.ChargeType, False) & ",")
        booCmd.AddRawSQLText(accountSchema.TableName & "." & accountSchema.Fn(BilledAssignmentAccounts.Fields.SiteGuid, False) & ",")
        booCmd.AddRawSQLText(accountSchema.TableName & "." & accountSchema.Fn(BilledAssignmentAccounts.Fields.SubscriberGuid, False) & ",")
        booCmd.AddRawSQLText(accountSchema.TableName & "." & accountSchema.Fn(BilledAssignmentAccounts.Fields.OrganizationGuid, False) & ",")
        booCmd.AddRawSQLText(accountSchema.TableName & "." & accountSchema.Fn(BilledAssignmentAccounts.Fields.BillingAccountGuid, False) & ",")
        booCmd.AddRawSQLText(accountSchema.TableName & "." & accountSchema.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date, False) & ",")
        booCmd.AddRawSQLText(accountSchema.TableName & "." & accountSchema.Fn(BilledAssignmentAccounts.Fields.PercentOneTimeCharge, False))

        booCmd.AddRawSQLText(" FROM " & accountSchema.TableName)
        booCmd.AddRawSQLText(" WHERE ")

        booCmd.AddSQLExpression(circuitFieldName, "=", booGUID, DbType.Guid)

        ' The account condition is appended with AND after the assignment condition; an empty
        ' account adds nothing.
        If (acctGuid <> Guid.Empty) Then
            booCmd.AddRawSQLText(" AND ")

            booCmd.AddSQLExpression(setValAcctGUID, "=", acctGuid, DbType.Guid)

        End If

        cmd = booCmd.BuildDbCommand(True)
        ' The whole result is returned as a DataSet in the model, with no dropdown tables added.
        ds = helper.DB.ExecuteDataSet(cmd)
        p_modelState.HashTable("DataSet") = ds
    End Sub

#Region "Dropdown Methods"

    ''' <summary>
    ''' Routes a dropdown request by the column name in "DropdownField". A missing key fails at
    ''' ToString, and a column without a handler throws.
    ''' </summary>
    Private Sub GetDropdown(ByVal p_modelState As Utilities.ModelState)

        Dim dropdownField As String = p_modelState.HashTable("DropdownField").ToString
        Dim sch As New BilledAssignmentAccounts

        Select Case dropdownField
            Case sch.Fn(BilledAssignmentAccounts.Fields.BillingAccountGuid, False)
                GetDropdown_BillingAccountGUID(p_modelState)
            Case sch.Fn(BilledAssignmentAccounts.Fields.SubscriberGuid, False)
                GetDropdown_SubscriberGUID(p_modelState)
            Case sch.Fn(BilledAssignmentAccounts.Fields.OrganizationGuid, False)
                GetDropdown_OrganizationGUID(p_modelState)
            Case Else
                Throw New Exception("There is no dropdown manager defined for the specified column")
        End Select
    End Sub

    Private Sub GetDropdown_OrganizationGUID(ByVal p_modelState As Utilities.ModelState)
        Dim schBillAssnAccount As New BilledAssignmentAccounts
        ' The organization list is limited to the chosen account's organizations only when this
        ' flag is set; a missing or unreadable flag means the full organization dropdown.
        Dim booFilterUsg As Boolean = ConvHelper.TryBoolean(p_modelState.HashTable("Filter Organizations By Account"), False)

        If booFilterUsg Then
            GetDropdown_OrganizationGUID_WithFilter(p_modelState, schBillAssnAccount)
        Else
            GetDropdown_OrganizationGUID_NoFilter(p_modelState, schBillAssnAccount)
        End If
    End Sub
    ''' <summary>
    ''' Builds the organization dropdown from the consolidated account view, filtered to the current
    ''' account. It produces distinct organization GUID/name pairs, ordered by name, with a blank
    ''' first row.
    ''' </summary>
    Private Sub GetDropdown_OrganizationGUID_WithFilter(ByVal p_modelState As Utilities.ModelState, ByVal schBillAssnAccount As BilledAssignmentAccounts)
        Dim acctGuidFN = schBillAssnAccount.Fn(BilledAssignmentAccounts.Fields.BillingAccountGuid, False)
        Dim acctGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable(acctGuidFN))

        Dim orgGuidFN = schBillAssnAccount.Fn(BilledAssignmentAccounts.Fields.OrganizationGuid, False)

        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim booCmd As New DAOHelper.DAOCommandBuilder(helper)
        Dim schAccountList As New View.AccountConsolidatedList

        ' The account GUID column is selected as well, but the WHERE clause fixes it to one
        ' account, so DISTINCT still returns one row per organization and name.
        booCmd.AddRawSQLText("SELECT DISTINCT ")
        Dim valueKey As String = schAccountList.Fn(View.BaseAccountConsolidation.Fields.OrgGUID, False)
        booCmd.AddRawSQLText(valueKey & " AS ValueKEY,")
        booCmd.AddRawSQLText(schAccountList.Fn(View.BaseAccountConsolidation.Fields.Organization_Name, False) & " AS DataVALUE,")
        booCmd.AddRawSQLText(schAccountList.Fn(View.BaseAccountConsolidation.Fields.GUID, False))
        booCmd.AddRawSQLText(" FROM " & schAccountList.ViewName)
        Dim groOrgSearch As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        ' An empty account GUID is still used as a filter value.
        groOrgSearch.AddItemToSearch(New Utilities.Search.Item(schAccountList.Fn(View.BaseAccountConsolidation.Fields.GUID, False), "=", acctGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        ' Adds any GUID filter set carried in the model to the same AND group, applied to the
        ' ValueKEY expression.
        Common.Helpers.Utility.ModelHelper.AddDropdownFilterGuidHashSetToSearch(p_modelState, groOrgSearch, valueKey)
        booCmd.AddWhereClauseFromSearchGroup(groOrgSearch, True)

        booCmd.AddRawSQLText(" ORDER BY ")
        booCmd.AddRawSQLText(schAccountList.Fn(View.BaseAccountConsolidation.Fields.Organization_Name, False))

        Using cmd As System.Data.Common.DbCommand = booCmd.BuildDbCommand(True)
            Dim tableName = DropDowns.DropDownTableName(orgGuidFN)

            Dim ds = New DataSet
            helper.FillDataset(ds, cmd, tableName, False)

            'Add blank first row
            Dim dt As DataTable = ds.Tables(tableName)
            ' The inserted row has ValueKEY = Guid.Empty and no DataVALUE, giving the user a
            ' "none" choice at index 0.
            Dim dr As DataRow = dt.NewRow
            dr.Item("ValueKEY") = Guid.Empty
            dt.Rows.InsertAt(dr, 0)

            If ds.Tables.Count = 0 Then
                ds.Tables.Add(helper.FillSchema(cmd, tableName))
            End If

            p_modelState.HashTable("DataSet") = ds
        End Using
    End Sub

    Private Sub GetDropdown_OrganizationGUID_NoFilter(ByVal p_modelState As Utilities.ModelState, ByVal schBillAssnAccount As BilledAssignmentAccounts)
        ' Delegates to the general organization dropdown, then renames its table to the dropdown
        ' name this form's OrganizationGuid column looks for.
        Dim dd As New Helpers.DAOCore.Organization.Dropdown(p_modelState)
        Dim dt As DataTable = dd.LoadDropdown()
        Dim orgGuidFN = schBillAssnAccount.Fn(BilledAssignmentAccounts.Fields.OrganizationGuid, False)
        Dim tableName = DropDowns.DropDownTableName(orgGuidFN)
        dt.TableName = tableName
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        p_modelState.HashTable("DataSet") = ds

    End Sub

    ''' <summary>
    ''' Account dropdown: the parameters object decides from the model whether to return an empty
    ''' list; the shared loader produces the table.
    ''' </summary>
    Private Sub GetDropdown_BillingAccountGUID(ByVal p_modelState As Utilities.ModelState)
        Dim decisionParameters As New AccountDropdownParameters(p_modelState)
        Dim ds As New DataSet
        ds.Tables.Add(Helpers.DAOCore.Billing.AccountDropdown.LoadDropdown.DoLoadDropdown(decisionParameters))
        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Converts the model's site, organization, subscriber and charge type into account-dropdown
    ''' parameters.
    ''' </summary>
    Private Class AccountDropdownParameters
        Inherits Helpers.DAOCore.Billing.AccountDropdown.DropdownParametersBase

        Public Sub New(ByVal p_modelState As Utilities.ModelState)
            Dim sch As New BilledAssignmentAccounts
            Dim chargeTypeFN = sch.Fn(BilledAssignmentAccounts.Fields.ChargeType, False)
            Dim siteGuidFN = sch.Fn(BilledAssignmentAccounts.Fields.SiteGuid, False)
            Dim organizationGuidFN = sch.Fn(BilledAssignmentAccounts.Fields.OrganizationGuid, False)
            Dim subscriberGuidFN = sch.Fn(BilledAssignmentAccounts.Fields.SubscriberGuid, False)
            Dim accountGuidFN = sch.Fn(BilledAssignmentAccounts.Fields.BillingAccountGuid, False)

            Me.SiteGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable(siteGuidFN))
            Me.OrgGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable(organizationGuidFN))
            Me.SubscriberGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable(subscriberGuidFN))

            ' The charge type is stored as a byte and widened to Integer before the enum
            ' conversion; an unreadable value leaves ChargeType unset.
            Dim chargeTypeValue = ConvHelper.TryByte(p_modelState.HashTable(chargeTypeFN))
            If chargeTypeValue.HasValue Then
                Me.ChargeType = CType(CInt(chargeTypeValue.Value), DTO.Table.BilledAssignmentAccounts.ChargeType)
            End If

            ' Without a site or a charge type, the loader is told to return an empty dropdown
            ' instead of an unfiltered account list.
            If Me.SiteGuid = Guid.Empty OrElse Not Me.ChargeType.HasValue Then
                Me.ShouldReturnEmptyDropdown = True
            End If

            Me.DropdownTableName = Display.Properties.DropDownTableName(accountGuidFN)

            ' TryCast leaves the filter as Nothing when the model holds no HashSet(Of Guid) under
            ' this key.
            Me.DropdownFilterGuidHashSet = TryCast(p_modelState.HashTable("DropdownGuidFilterHashSet"), HashSet(Of Guid))

        End Sub

    End Class

    ''' <summary>
    ''' Subscriber dropdown for a site, optionally narrowed to an organization. Display text is
    ''' "Last, First", built in SQL and also used for ordering.
    ''' </summary>
    Private Sub GetDropdown_SubscriberGUID(ByVal p_modelState As Utilities.ModelState)
        Dim schBillAssnAccount As New BilledAssignmentAccounts
        Dim siteGuidFieldName = schBillAssnAccount.Fn(BilledAssignmentAccounts.Fields.SiteGuid, False)
        Dim orgGuidFieldName = schBillAssnAccount.Fn(BilledAssignmentAccounts.Fields.OrganizationGuid, False)
        Dim subscriberGuidFN = schBillAssnAccount.Fn(BilledAssignmentAccounts.Fields.SubscriberGuid, False)
        Dim billingAcctGuidFN = schBillAssnAccount.Fn(BilledAssignmentAccounts.Fields.BillingAccountGuid, False)

        ' The site is converted with CType, so a missing value becomes Guid.Empty and the filter
        ' then matches subscribers with an empty site.
        Dim siteGuid As Guid = CType(p_modelState.HashTable(siteGuidFieldName), Guid)
        Dim orgGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable(orgGuidFieldName))

        'Build the command
        Dim schMainSub As New Schema.SubscriberMain
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)

        ' The display expression is concatenated SQL text, not a parameter, and the same
        ' expression is reused in ORDER BY.
        Dim valueKey = schMainSub.Fn(SubscriberMain.Fields.Last_Name, False) & " + ', ' + " & schMainSub.Fn(SubscriberMain.Fields.First_Name, False)
        Dim sqlBuilder = DropDowns.BuildGenericDropdownSelectSql(helper, schMainSub.Fn(SubscriberMain.Fields.GUID, False), {valueKey}, schMainSub.TableName, True)

        Dim groSiteSearch As New Utilities.Search.Group(Utilities.Search.SearchOperator.[AND])
        groSiteSearch.AddItemToSearch(New Utilities.Search.Item(schMainSub.Fn(SubscriberMain.Fields.SiteGUID, False), "=", siteGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        ' An empty organization adds no condition, so every subscriber at the site is listed.
        If orgGuid <> Guid.Empty Then
            groSiteSearch.AddItemToSearch(New Utilities.Search.Item(schMainSub.Fn(SubscriberMain.Fields.OrganizationGUID, False), "=", orgGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
        End If
        sqlBuilder.AddWhereClauseFromSearchGroup(groSiteSearch, True)

        sqlBuilder.AddRawSQLText(" ORDER BY ")
        sqlBuilder.AddRawSQLText(valueKey)

        Dim tableName = DropDowns.DropDownTableName(subscriberGuidFN)
        Dim ds As New DataSet
        ' The dropdown table is named after this form's SubscriberGuid column, so the form can
        ' attach it to that column.
        helper.FillDataset(ds, sqlBuilder.BuildDbCommand(True), tableName, True)
        p_modelState.HashTable("DataSet") = ds

    End Sub
#End Region

    ''' <summary>
    ''' Calls MyBase.DoList directly, skipping this class's DoList override, so no charge-type
    ''' lookup or organization/subscriber hiding happens here.
    ''' </summary>
    Private Sub ListUnassignedValues(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)
        DoList_HideEverythingButTypeAndStartDate(p_modelState)
    End Sub
    Private Sub DoList_HideEverythingButTypeAndStartDate(ByVal p_modelState As Utilities.ModelState)
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim listTable As DataTable = ds.Tables(0)
        ' Every column except ChargeType and Billing_Start_Date is hidden, including the GUID and
        ' key columns.
        For Each column As DataColumn In listTable.Columns
            Select Case column.ColumnName
                Case BilledAssignmentAccounts.Fields.ChargeType.ToString,
                     BilledAssignmentAccounts.Fields.Billing_Start_Date.ToString
                    Display.Properties.ColumnVisible(column, True) = True
                Case Else
                    Display.Properties.ColumnVisible(column, True) = False
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Deletes rows that match the row before them in every schema column except
    ''' GUID. The first row of each identical group is kept, and each later
    ''' copy is deleted along with its account associations.
    ''' </summary>
    Friend Sub RemoveDuplicateAccountManagement(p_modelState As Utilities.ModelState, p_userPrivs As Common.Privileges)
        ' The given privileges are stored on this instance before anything else runs; the delete
        ' helper below receives this instance.
        m_UserPrivs = p_userPrivs
        ' The service log tracks progress counts and status messages for this long-running pass.
        Using serviceLog As New Log.ServiceLogHelper(p_modelState, Nothing, True)
            Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim booCmd As New DAOHelper.DAOCommandBuilder(helper)
            Dim bilAssnAcctSchema As New BilledAssignmentAccounts

            ' SELECT * ordered by every schema column except GUID puts identical rows next to each
            ' other, so each row only has to be compared with the one before it.
            booCmd.AddRawSQLText("SELECT * FROM ")
            booCmd.AddRawSQLText(bilAssnAcctSchema.TableName)
            booCmd.AddRawSQLText(" ORDER BY ")
            Dim columnHash As New List(Of String)
            ' The pause check runs per schema field here and per row later, so a paused or
            ' stopping service is noticed during long scans.
            For Each item As DBField In bilAssnAcctSchema.DBFields
                DbPause.CheckPauseOrShutdown()
                If item.NameInView = bilAssnAcctSchema.Fn(BilledAssignmentAccounts.Fields.GUID, False) Then
                    'do not add the guid column
                Else
                    columnHash.Add(item.NameInView)
                End If
            Next
            serviceLog.UpdateMessage("Finding duplicate values", DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            ' The ORDER BY list is also the set of columns that can break a match below.
            booCmd.AddRawSQLText(Join(columnHash.ToArray, ","))
            Dim listAccountManagement As New List(Of Guid)
            Using cmd = booCmd.BuildDbCommand(True)
                ' Scanning the whole table can exceed the normal timeout, so the extended one is
                ' used.
                cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
                Using reader = helper.DB.ExecuteReader(cmd)
                    ' An empty table ends the method before any deletion step or log message.
                    If Not reader.Read Then
                        'no records to delete
                        Exit Sub
                    End If
                    Dim fieldCount As Integer = reader.FieldCount
                    ' VB arrays take an upper bound, so both arrays hold fieldCount + 1 slots;
                    ' GetValues fills only the first fieldCount.
                    Dim values(fieldCount) As Object
                    Dim compare(fieldCount) As Object
                    ' The GUID ordinal is looked up by name, because SELECT * does not fix column
                    ' positions.
                    Dim assnGuidOrdinal = reader.GetOrdinal(bilAssnAcctSchema.Fn(BilledAssignmentAccounts.Fields.GUID, False))
                    Do
                        DbPause.CheckPauseOrShutdown()
                        reader.GetValues(values)
                        serviceLog.CurrentRecord += 1
                        ' Progress is written to the log every 100 rows, not on every row.
                        If serviceLog.CurrentRecord Mod 100 = 0 Then serviceLog.UpdateCurrentRecord(serviceLog.CurrentRecord, True)
                        Dim isMatch As Boolean = True
                        ' Only columns named in the schema field list can break a match; other
                        ' columns returned by SELECT * are compared but ignored. Values are
                        ' compared as strings.
                        For i As Integer = 0 To fieldCount - 1
                            If i = assnGuidOrdinal Then
                                'this is the assnGuidOrdinal, so ignore it
                            ElseIf StringManip.ObjectToString(values(i)) <> StringManip.ObjectToString(compare(i)) Then
                                'these are not equal
                                If columnHash.Contains(reader.GetName(i)) Then
                                    isMatch = False
                                    Exit For
                                End If
                            End If
                        Next
                        ' A match means this row equals the previous one, so only the later copy's
                        ' GUID is queued. Example: sorted rows R1, R2 with identical values, then
                        ' R3 with a different site, queue only R2.
                        If isMatch Then
                            listAccountManagement.Add(reader.GetGuid(assnGuidOrdinal))
                        End If

                        ' The current values become the comparison row after the check, so every
                        ' row is compared with the row directly before it.
                        For j As Integer = 0 To values.Length - 1
                            compare(j) = values(j)
                        Next

                    Loop While reader.Read
                End Using
            End Using

            serviceLog.UpdateMessage("Removing duplicates.  Total found = " & listAccountManagement.Count.ToString, DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
            ' The counter restarts so deletion progress is reported separately from scan progress.
            serviceLog.CurrentRecord = 0

            Using deleteHelper As New SystemHelper.Accounting.BilledAssignmentAccountDeleteHelper(Me)
                ' A fresh builder is created for a single parameterized DELETE; Guid.Empty is only
                ' the initial parameter value.
                booCmd.Reset()
                booCmd = New DAOHelper.DAOCommandBuilder(helper)
                booCmd.AddRawSQLText("DELETE FROM ")
                booCmd.AddRawSQLText(bilAssnAcctSchema.TableName)
                booCmd.AddRawSQLText(" WHERE ")
                booCmd.AddSQLExpression(bilAssnAcctSchema.Fn(BilledAssignmentAccounts.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)

                ' The command is built once and reused; each loop pass only replaces the value of
                ' parameter 0, the only parameter, which is the GUID condition.
                Using deleteCmd = booCmd.BuildDbCommand(True)
                    For Each accountManagementGuid As Guid In listAccountManagement
                        serviceLog.CurrentRecord += 1
                        If serviceLog.CurrentRecord Mod 100 = 0 Then serviceLog.UpdateCurrentRecord(serviceLog.CurrentRecord, True)
                        ' Associations are removed before each row is deleted, mirroring the order
                        ' used in DoDelete.
                        deleteHelper.RemoveAssignedAccountAssociation(accountManagementGuid)
                        ' Each delete runs as its own statement, with no transaction around the
                        ' loop.
                        deleteCmd.Parameters(0).Value = accountManagementGuid
                        helper.DB.ExecuteNonQuery(deleteCmd)
                    Next
                End Using
            End Using
        End Using
    End Sub
End Class
