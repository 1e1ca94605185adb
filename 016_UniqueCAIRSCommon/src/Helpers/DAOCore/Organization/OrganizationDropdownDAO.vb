' Builds and runs the SQL for an organization dropdown and walks organization parent chains.
' Dropdown returns a DataTable with a ValueKEY column, a DataVALUE display column and optional
' path, account number and misc columns. When the model's primary table lists two or more
' organizations, Dropdown loads just those rows. Otherwise it queries active organizations, either
' from the base table alone or inner-joined to one of two account views chosen by a system
' setting, and may add an account or subscriber filter and a GUID filter from the model. Settings
' are read lazily through one shared LoadValueByName command and cached for the life of the
' instance. RecursiveParentSearch steps through parent GUIDs until it reaches Guid.Empty, either
' to build an OR search or to test ancestry.
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.Utilities.Search
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.DTO.Table.SubscriberMain

Namespace Helpers.DAOCore.Organization

#Region "DROPDOWN"
	''' <summary>
	''' Each instance caches its settings on first read, so one instance reflects one snapshot of
	''' configuration; disposing it releases the settings command.
	''' </summary>
	Public Class Dropdown
		Inherits DisposableBase

		''' <summary>
		''' Set only by the FilterAccount constructor; its field names locate GUIDs in the model's
		''' tables, and while it is Nothing the translation-only load is skipped.
		''' </summary>
		Private m_schAccountUser As Common.Schema.IClsAccountUserSchema
		''' <summary>
		''' Decides whether the "Filter Organizations By Account" setting is read at all; Standard
		''' always means no account filter.
		''' </summary>
		Private m_loadOption As LoadOptions
		''' <summary>
		''' Supplies the primary translation table, the hashtable fallback values and the GUID
		''' filter; the parameterless constructor leaves it Nothing.
		''' </summary>
		Private m_modelDropdown As ModelState

		Public Sub New()
			Me.New(LoadOptions.Standard)
		End Sub

		''' <summary>
		''' Every public constructor chains here, so the settings command exists before any Should*
		''' property reads through it.
		''' </summary>
		Private Sub New(ByVal p_loadOption As LoadOptions)
			LoadOption = p_loadOption
			m_cmdGetSetting = New Common.Helpers.DAOCore.Setting.System.LoadValueByName
		End Sub

		Public Sub New(ByVal p_schAccountUser As Common.Schema.IClsAccountUserSchema, ByVal p_modelState As Unique.Utilities.ModelState)
			Me.New(LoadOptions.FilterAccount)
			m_schAccountUser = p_schAccountUser
			ModelDropdown = p_modelState
		End Sub

		Public Sub New(ByVal p_modelState As Unique.Utilities.ModelState)
			Me.New(LoadOptions.Standard)
			ModelDropdown = p_modelState
		End Sub

		Enum LoadOptions
			Standard
			FilterAccount
		End Enum

		Public Property LoadOption() As LoadOptions
			Get
				Return m_loadOption
			End Get
			Set(ByVal value As LoadOptions)
				m_loadOption = value
			End Set
		End Property

		Private Property ModelDropdown() As ModelState
			Get
				Return m_modelDropdown
			End Get
			Set(ByVal value As ModelState)
				m_modelDropdown = value
			End Set
		End Property

		''' <summary>
		''' Base organization schema; the base table is always in the FROM clause, either alone or
		''' as the left side of the join.
		''' </summary>
		Private m_schOrganization As New OrgData
		Public ReadOnly Property SchOrganization() As OrgData
			Get
				Return m_schOrganization
			End Get
		End Property

		''' <summary>
		''' Schema of the view used when the account setting is "OLD".
		''' </summary>
		Private m_schOldAccount As New OrganizationPathWithAccounts
		Public ReadOnly Property SchOldAccount() As OrganizationPathWithAccounts
			Get
				Return m_schOldAccount
			End Get
		End Property

		''' <summary>
		''' Schema of the view used when the account number or account filter is wanted and the
		''' setting is not "OLD".
		''' </summary>
		Private m_schOrgAccountDrop As New OrganizationAccountDropdownView
		Public ReadOnly Property SchOrgAccountDrop() As OrganizationAccountDropdownView
			Get
				Return m_schOrgAccountDrop
			End Get
		End Property

		''' <summary>
		''' A translation-only result wins when one is produced. Otherwise the full query is built
		''' as SELECT, a WHERE on the inactive flag, the optional account filter, the optional model
		''' GUID filter, then ORDER BY, in the builder's append order.
		''' </summary>
		Public Function LoadDropdown() As DataTable
			Dim translationDropdown As DataTable = Me.CreateTranslationDropdownOnly()

			If (translationDropdown IsNot Nothing) Then
				Return translationDropdown
			Else
				Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()
				Dim sqlBuilder As ICommandBuilder = daoManager.CreateCommandBuilder()

				'SETUP FIELD TO DISPLAY IN DROP DOWN
				LoadDropdown_CreateSelectFromClause(sqlBuilder, False)

				'FILTER OUT DATA
				sqlBuilder.AddWhereClause()
				' Filters on the inactive flag being False, through the builder's value-or-null
				' expression.
				sqlBuilder.AddSqlValueOrNullExpression(SchOrganization.Fn(OrgData.Fields.Inactive, True), "=", False, System.Data.DbType.Boolean)

				' When account filtering is required but cannot be applied, an empty dropdown is
				' returned instead of an unfiltered list of every organization.
				If Me.LoadDropdown_TryApplyFilterIfNeeded(sqlBuilder) = False Then Return Me.CreateEmptyDropdown()

				Dim searchForInClause As New Group(SearchOperator.And)
				' The GUID filter column comes from FnGuidResolved(True), so it is qualified with
				' the same source the SELECT uses.
				Dim addedCriteria As Boolean = Common.Helpers.Utility.ModelHelper.AddDropdownFilterGuidHashSetToSearch(ModelDropdown, searchForInClause, Me.FnGuidResolved(True))
				If addedCriteria Then
					sqlBuilder.AddAndClause()
					sqlBuilder.AddSearchGroup(searchForInClause)
				End If

				'SETUP THE SORT CLAUSE
				LoadDropdown_CreateOrderByClause(sqlBuilder)

				' The command is disposed after the fill; the returned table is named after the
				' organization table.
				Using sqlCommand As System.Data.Common.DbCommand = sqlBuilder.BuildDbCommand()
					Return daoManager.FillManager.FillDataTable(sqlCommand, SchOrganization.TableName, False)
				End Using
			End If
		End Function

		''' <summary>
		''' Runs only with an account-user schema and a primary table of at least two rows. For
		''' example, rows with org GUIDs A, B, A become WHERE guid = A OR guid = B against the base
		''' table alone, with no inactive filter, no DISTINCT and no ORDER BY. Returning Nothing
		''' sends LoadDropdown to the full query.
		''' </summary>
		Private Function CreateTranslationDropdownOnly() As DataTable
			Dim translationTable As DataTable = Common.Helpers.Utility.ModelHelper.GetPrimaryTable(ModelDropdown, Common.Helpers.Utility.ModelHelper.MissingReturnValueAction.ReturnNothing)
			If m_schAccountUser Is Nothing OrElse Not ADOMod.IsDataTableWithRows(translationTable) OrElse translationTable.Rows.Count <= 1 Then Return Nothing

			Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()
			Dim sqlBuilder As ICommandBuilder = daoManager.CreateCommandBuilder()

			'SETUP FIELD TO DISPLAY IN DROP DOWN
			LoadDropdown_CreateSelectFromClause(sqlBuilder, True)

			Dim keyColumn As DataColumn = translationTable.Columns(m_schAccountUser.FnOrganizationGUID)
			' The HashSet drops duplicate GUIDs, so each organization appears once in the OR
			' group.
			Dim orgGuidsToLoad As New HashSet(Of Guid)
			For Each row As DataRow In translationTable.Rows
				orgGuidsToLoad.Add(GuidHelper.ObjectToGuid(row(keyColumn)))
			Next

			Dim searchForInClause As New Group(SearchOperator.Or)
			For Each orgGuid As Guid In orgGuidsToLoad
				' Uses the unqualified GUID column; in this query the FROM clause holds only the
				' base table.
				searchForInClause.Items.Add(New Item(SchOrganization.Fn(OrgData.Fields.GUID, False), "=", orgGuid, DbType.Guid))
			Next
			sqlBuilder.AddWhereClauseFromSearchGroup(searchForInClause)

			Using sqlCommand As System.Data.Common.DbCommand = sqlBuilder.BuildDbCommand()
				Return daoManager.FillManager.FillDataTable(sqlCommand, SchOrganization.TableName, False)
			End Using
		End Function

		''' <summary>
		''' Produces a table with the standard dropdown schema and no rows, so callers still receive
		''' the expected columns.
		''' </summary>
		Private Function CreateEmptyDropdown() As DataTable
			Dim empDropDown As New Common.Schema.Utility.DropdownTableStandard
			Return Schema.Helpers.Utility.GetDataTableFromSchema(empDropDown)
		End Function

		''' <summary>
		''' Returns True with nothing appended when no account filter applies, and False when the
		''' caller must return an empty dropdown. Otherwise it appends AND ( account = X OR org GUID
		''' = Y ), using whichever halves are available.
		''' </summary>
		Private Function LoadDropdown_TryApplyFilterIfNeeded(ByVal sqlBuilder As ICommandBuilder) As Boolean
			If Me.ShouldOrgBeFilteredByAccount = False Then Return True

			Dim accountGuidField As String = m_schAccountUser.FnBillingAccountGUID
			Dim subscriberGuidField As String = m_schAccountUser.FnSubscriberGUID
			Dim accountGuidValue As Guid = Guid.Empty
			Dim subscriberGuidValue As Guid = Guid.Empty
			Dim inferredSubscriber As DTO.Table.SubscriberMain.DTOBasic = Nothing

			Dim translationTable As DataTable = Common.Helpers.Utility.ModelHelper.GetPrimaryTable(ModelDropdown, Common.Helpers.Utility.ModelHelper.MissingReturnValueAction.ReturnNothing)
			If ADOMod.IsDataTableWithRows(translationTable) Then
				' Several rows give no single account or subscriber, so the filter reports
				' failure.
				If translationTable.Rows.Count > 1 Then
					Return False
				Else
					Dim row As DataRow = translationTable.Rows(0)
					accountGuidValue = GuidHelper.ObjectToGuid(row(accountGuidField))
					subscriberGuidValue = GuidHelper.ObjectToGuid(row(subscriberGuidField))
				End If
			End If

			' Any GUID still empty falls back to the model hashtable under the same field name, so
			' ModelDropdown must be set here.
			If (accountGuidValue = Guid.Empty) Then accountGuidValue = GuidHelper.ObjectToGuid(ModelDropdown.HashTable(accountGuidField))
			If (subscriberGuidValue = Guid.Empty) Then subscriberGuidValue = GuidHelper.ObjectToGuid(ModelDropdown.HashTable(subscriberGuidField))

			inferredSubscriber = Me.TryLoadSelectedUnofficialSubscriberWithOrg(subscriberGuidValue)

			' Example: with no account GUID and an unofficial subscriber whose org is O, the
			' result is AND ( guid = O ). With account A as well, it is AND ( account = A OR guid
			' = O ).
			If (accountGuidValue = Guid.Empty AndAlso inferredSubscriber Is Nothing) Then
				Return False
			Else
				sqlBuilder.AddAndClause()
				' Qualified with the account view's name; account filtering makes
				' UseOrgWithAccountsView true, so that view is joined into the FROM clause.
				Dim accountGUIDFieldOrg As String = Me.FnBillingAccountGuidResolved(True)
				sqlBuilder.AddRawSqlText("(")

				If (accountGuidValue <> Guid.Empty) Then
					sqlBuilder.AddSqlExpression(accountGUIDFieldOrg, "=", accountGuidValue, DbType.Guid)
					If (inferredSubscriber IsNot Nothing) Then sqlBuilder.AddOrClause()
				End If

				If (inferredSubscriber IsNot Nothing) Then
					Dim orgGuidField As String = Me.FnGuidResolved(False)
					sqlBuilder.AddSqlExpression(orgGuidField, "=", inferredSubscriber.OrganizationGUID.Value, DbType.Guid)
				End If
				sqlBuilder.AddRawSqlText(")")
				Return True
			End If
		End Function

		''' <summary>
		''' Returns the subscriber only when it exists, is of the Unofficial account type and has a
		''' non-empty organization GUID. Anything else yields Nothing, which the caller treats as no
		''' subscriber criterion.
		''' </summary>
		Private Function TryLoadSelectedUnofficialSubscriberWithOrg(ByVal subscriberGuid As Guid) As DTO.Table.SubscriberMain.DTOBasic
			If subscriberGuid = Guid.Empty Then
				Return Nothing
			Else
				Using dao As New DAODataCommand.StandardLoadSingle(Of DTO.Table.SubscriberMain.DTOBasic)
					Dim subDTO As DTO.Table.SubscriberMain.DTOBasic = dao.TryLoadDataByGuid(subscriberGuid)
					If (subDTO IsNot Nothing) AndAlso (subDTO.AccountType = DTO.Table.SubscriberMain.AccountType.Unofficial) AndAlso (subDTO.OrganizationGUID.GetValueOrDefault <> Guid.Empty) Then
						Return subDTO
					End If
				End Using
				Return Nothing
			End If
		End Function

		''' <summary>
		''' Translate-only queries never join a view. Full queries join one only when the account
		''' number is shown or account filtering is on.
		''' </summary>
		Private Function UseOrgWithAccountsView(ByVal translateOnly As Boolean) As Boolean
			Return (Not translateOnly) AndAlso (Me.ShouldIncludeAccountNumber OrElse ShouldOrgBeFilteredByAccount)
		End Function

		''' <summary>
		''' Chooses between the two views only, never the base table, because the billing account
		''' column exists only in the views.
		''' </summary>
		Private ReadOnly Property FnBillingAccountGuidResolved(ByVal includeTableName As Boolean) As String
			Get
				If UseOldAccountDropdown Then
					Return SchOldAccount.Fn(OrganizationPathWithAccounts.Fields.BillingAccountGUID, includeTableName)
				Else
					Return SchOrgAccountDrop.Fn(OrganizationAccountDropdownView.Fields.BillingAccountGUID, includeTableName)
				End If
			End Get
		End Property

		''' <summary>
		''' Every Fn*Resolved property follows the same order as TnPathResolved: the old view for
		''' full queries when the setting is "OLD", then the newer view when UseOrgWithAccountsView
		''' is true, else the base table. Keeping these in step makes selected columns match the
		''' joined source.
		''' </summary>
		Private ReadOnly Property FnGuidResolved(ByVal includeTableName As Boolean, Optional ByVal translateOnly As Boolean = False) As String
			Get
				If UseOldAccountDropdown AndAlso (translateOnly = False) Then
					Return SchOldAccount.Fn(OrganizationPathWithAccounts.Fields.GUID, includeTableName)
				ElseIf UseOrgWithAccountsView(translateOnly) Then
					Return SchOrgAccountDrop.Fn(OrganizationAccountDropdownView.Fields.GUID, includeTableName)
				Else
					Return SchOrganization.Fn(OrgData.Fields.GUID, includeTableName)
				End If
			End Get
		End Property

		Private ReadOnly Property FnCodeResolved(ByVal includeTableName As Boolean, Optional ByVal translateOnly As Boolean = False) As String
			Get
				If UseOldAccountDropdown AndAlso (translateOnly = False) Then
					Return SchOldAccount.Fn(OrganizationPathWithAccounts.Fields.Organization_Code, includeTableName)
				ElseIf UseOrgWithAccountsView(translateOnly) Then
					Return SchOrgAccountDrop.Fn(OrganizationAccountDropdownView.Fields.Organization_Code, includeTableName)
				Else
					Return SchOrganization.Fn(OrgData.Fields.Code, includeTableName)
				End If
			End Get
		End Property

		''' <summary>
		''' With misc fields on, the name always comes from the base table, which is present in
		''' every FROM clause alongside the misc columns.
		''' </summary>
		Private ReadOnly Property FnNameResolved(ByVal includeTableName As Boolean, Optional ByVal translateOnly As Boolean = False) As String
			Get
				If Me.ShouldIncludeMiscFields Then
					Return SchOrganization.Fn(OrgData.Fields.Organization_Name, includeTableName)
				ElseIf UseOldAccountDropdown AndAlso (translateOnly = False) Then
					Return SchOldAccount.Fn(OrganizationPathWithAccounts.Fields.Organization_Name, includeTableName)
				ElseIf UseOrgWithAccountsView(translateOnly) Then
					Return SchOrgAccountDrop.Fn(OrganizationAccountDropdownView.Fields.Organization_Name, includeTableName)
				Else
					Return SchOrganization.Fn(OrgData.Fields.Organization_Name, includeTableName)
				End If
			End Get
		End Property

		Private ReadOnly Property FnPathResolved(ByVal includeTableName As Boolean, Optional ByVal translateOnly As Boolean = False) As String
			Get
				If UseOldAccountDropdown AndAlso (translateOnly = False) Then
					Return SchOldAccount.Fn(OrganizationPathWithAccounts.Fields.Organization_Path, includeTableName)
				ElseIf UseOrgWithAccountsView(translateOnly) Then
					Return SchOrgAccountDrop.Fn(OrganizationAccountDropdownView.Fields.Organization_Path, includeTableName)
				Else
					Return SchOrganization.Fn(OrgData.Fields.Organization_Path, includeTableName)
				End If
			End Get
		End Property

		''' <summary>
		''' Returns the view or table the FROM clause uses. A result equal to the base table name
		''' means no join is built.
		''' </summary>
		Private ReadOnly Property TnPathResolved(ByVal translateOnly As Boolean) As String
			Get
				If UseOldAccountDropdown AndAlso (translateOnly = False) Then
					Return SchOldAccount.ViewName
				ElseIf UseOrgWithAccountsView(translateOnly) Then
					Return SchOrgAccountDrop.ViewName
				Else
					Return SchOrganization.TableName
				End If
			End Get
		End Property

		'RETURN CRITERIA FOR RESULT
		Private Sub LoadDropdown_CreateSelectFromClause(ByVal sqlBuilder As ICommandBuilder, ByVal translateOnly As Boolean)
			' DISTINCT applies only to full queries with account filtering and collapses duplicate
			' result rows.
			sqlBuilder.AddSelectClause()
			If Me.ShouldOrgBeFilteredByAccount AndAlso (translateOnly = False) Then sqlBuilder.AddRawSqlText(" DISTINCT ")

			sqlBuilder.AddRawSqlText(FnGuidResolved(True, translateOnly))
			sqlBuilder.AddRawSqlText(" AS ")
			sqlBuilder.AddRawSqlText("ValueKEY")
			sqlBuilder.AddCommaToSqlText()

			LoadDropdown_AddPrimaryDisplayField(sqlBuilder, True, translateOnly)
			If (Me.ShouldSeparatePathAndName = True) Then
				sqlBuilder.AddCommaToSqlText()
				sqlBuilder.AddRawSqlText(FnPathResolved(True, translateOnly))
			End If
			If (Me.ShouldIncludeAccountNumber = True) Then
				sqlBuilder.AddCommaToSqlText()
				' In translate-only mode the account number becomes an empty string aliased to the
				' unqualified view column name, so both queries return the same column set.
				If (translateOnly = True) Then sqlBuilder.Append("'' AS ")
				sqlBuilder.AddRawSqlText(ResolveAccountNumberField(Not translateOnly))
			End If
			If (Me.ShouldIncludeMiscFields = True) Then
				sqlBuilder.AddCommaToSqlText()
				sqlBuilder.AddRawSqlText(SchOrganization.Fn(OrgData.Fields.Org_Misc_1, True))

				sqlBuilder.AddCommaToSqlText()
				sqlBuilder.AddRawSqlText(SchOrganization.Fn(OrgData.Fields.Org_Misc_2, True))

				sqlBuilder.AddCommaToSqlText()
				sqlBuilder.AddRawSqlText(SchOrganization.Fn(OrgData.Fields.Org_Misc_3, True))

				sqlBuilder.AddCommaToSqlText()
				sqlBuilder.AddRawSqlText(SchOrganization.Fn(OrgData.Fields.Org_Misc_4, True))

				sqlBuilder.AddCommaToSqlText()
				sqlBuilder.AddRawSqlText(SchOrganization.Fn(OrgData.Fields.Org_Misc_5, True))
			End If
			sqlBuilder.AddFromClause()
			' Either the bare base table or an inner join of the base table GUID to the chosen
			' view's GUID column.
			If (TnPathResolved(translateOnly) = SchOrganization.TableName) Then
				sqlBuilder.Append(SchOrganization.TableName)
			Else
				sqlBuilder.AddRawSqlText(ADOMod.SQLInnerJoin(SchOrganization.TableName, SchOrganization.Fn(OrgData.Fields.GUID, False), TnPathResolved(translateOnly), FnGuidResolved(False, translateOnly), True))
			End If
		End Sub

		''' <summary>
		''' The flag controls only whether the column name is prefixed with the view name.
		''' </summary>
		Private Function ResolveAccountNumberField(ByVal includeViewName As Boolean) As String
			If UseOldAccountDropdown Then
				Return Me.SchOldAccount.Fn(OrganizationPathWithAccounts.Fields.Account_Number, includeViewName)
			Else
				Return Me.SchOrgAccountDrop.Fn(OrganizationAccountDropdownView.Fields.Account_Number, includeViewName)
			End If
		End Function

		''' <summary>
		''' Builds the display expression. For example, code A1, name Sales and path Root/Sales with
		''' path not separated give code-or-'' + ' - ' + name + ' ~~~ ' + path-or-'', which displays
		''' as "A1 - Sales ~~~ Root/Sales". The alias is added only in the SELECT clause.
		''' </summary>
		Private Sub LoadDropdown_AddPrimaryDisplayField(ByVal sqlBuilder As ICommandBuilder, ByVal forSelectClause As Boolean, ByVal translateOnly As Boolean)
			If (Me.ShouldIncludeCodeWithName = True) Then
				Dim organizationCodeField As String = DAOSqlFunction.ReturnIsNull(FnCodeResolved(True, translateOnly), "''")
				sqlBuilder.AddRawSqlText(organizationCodeField)
				sqlBuilder.AddRawSqlText(" + ' - ' + ")
			End If

			sqlBuilder.AddRawSqlText(FnNameResolved(True, translateOnly))

			If (Me.ShouldSeparatePathAndName = False) Then
				Dim organizationPathField As String = DAOSqlFunction.ReturnIsNull(FnPathResolved(True, translateOnly), "''")
				sqlBuilder.AddRawSqlText(" + ' ~~~ ' + ")
				sqlBuilder.AddRawSqlText(organizationPathField)
			End If
			If (forSelectClause = True) Then
				sqlBuilder.AddRawSqlText(" AS ")
				sqlBuilder.AddRawSqlText("DataVALUE")
			End If
		End Sub

		''' <summary>
		''' Sorts by the same display expression without its alias, so full results come back
		''' ordered by the displayed text.
		''' </summary>
		Private Sub LoadDropdown_CreateOrderByClause(ByVal sqlBuilder As ICommandBuilder)
			sqlBuilder.AddRawSqlText(" ORDER BY ")
			LoadDropdown_AddPrimaryDisplayField(sqlBuilder, False, False)
		End Sub

#Region "CONTROL CODE"
		''' <summary>
		''' Shared by every setting property below; DoDispose releases it and sets it to Nothing.
		''' </summary>
		Private WithEvents m_cmdGetSetting As Common.Helpers.DAOCore.Setting.System.LoadValueByName
		Private ReadOnly Property Setting() As Common.Helpers.DAOCore.Setting.System.LoadValueByName
			Get
				Return m_cmdGetSetting
			End Get
		End Property

		Protected Overrides Sub DoDispose()
			ObjectHelper.DisposeExistingObject(m_cmdGetSetting)
			m_cmdGetSetting = Nothing
		End Sub

		''' <summary>
		''' Nothing means not read yet. With the Standard option the value is fixed to False without
		''' a settings lookup.
		''' </summary>
		Private m_settingOrgFilteredByAccount As Boolean?
		Private ReadOnly Property ShouldOrgBeFilteredByAccount() As Boolean
			Get
				If Not m_settingOrgFilteredByAccount.HasValue Then
					If LoadOption = DAOCore.Organization.Dropdown.LoadOptions.FilterAccount Then
						m_settingOrgFilteredByAccount = Setting.GetValueAsBoolean("Filter Organizations By Account", False)
					Else
						m_settingOrgFilteredByAccount = False
					End If
				End If
				Return m_settingOrgFilteredByAccount.Value
			End Get
		End Property

		''' <summary>
		''' Cached after the first read. True moves the path into its own column instead of
		''' appending it to DataVALUE.
		''' </summary>
		Private m_settingSeparatePathAndName As Nullable(Of Boolean)
		Public ReadOnly Property ShouldSeparatePathAndName() As Boolean
			Get
				If (Not m_settingSeparatePathAndName.HasValue) Then
					m_settingSeparatePathAndName = Setting.GetValueAsBoolean("Exclude_Organization_Path_from_Organization_Name", False)
				End If
				Return m_settingSeparatePathAndName.Value
			End Get
		End Property


		Private m_settingIncludeMiscFields As Boolean?
		Public ReadOnly Property ShouldIncludeMiscFields() As Boolean
			Get
				If (Not m_settingIncludeMiscFields.HasValue) Then
					m_settingIncludeMiscFields = Setting.GetValueAsBoolean("Include Misc Fields In Organization Dropdown", False)
				End If
				Return m_settingIncludeMiscFields.Value
			End Get
		End Property

		Private m_settingIncludeCodeWithName As Boolean?
		Public ReadOnly Property ShouldIncludeCodeWithName() As Boolean
			Get
				If (Not m_settingIncludeCodeWithName.HasValue) Then
					m_settingIncludeCodeWithName = Setting.GetValueAsBoolean("Include Organization Code with Name in Organization Dropdown", False)
				End If
				Return m_settingIncludeCodeWithName.Value
			End Get
		End Property

		''' <summary>
		''' "OLD" always includes the account number. Any other text is parsed as a boolean with
		''' False as the default, so "True" includes it through the newer view.
		''' </summary>
		Private ReadOnly Property ShouldIncludeAccountNumber() As Boolean
			Get
				If (UseOldAccountDropdown) Then
					Return True
				Else
					Return ConvHelper.TryBoolean(IncludeAccountInOrgDrop, False)
				End If
			End Get
		End Property

		''' <summary>
		''' ToUpper makes the "OLD" match case-insensitive.
		''' </summary>
		Private ReadOnly Property UseOldAccountDropdown() As Boolean
			Get
				Return (IncludeAccountInOrgDrop.ToUpper = "OLD")
			End Get
		End Property

		''' <summary>
		''' An empty string marks the value as unread. A missing setting is stored as "False", so
		''' later reads keep the cached value instead of querying again.
		''' </summary>
		Private m_IncludeAccountInOrgDrop As String
		Private ReadOnly Property IncludeAccountInOrgDrop() As String
			Get
				If String.IsNullOrEmpty(m_IncludeAccountInOrgDrop) Then
					m_IncludeAccountInOrgDrop = Setting.GetValue("Include Account Number In Organization Dropdown")
					If String.IsNullOrEmpty(m_IncludeAccountInOrgDrop) Then
						m_IncludeAccountInOrgDrop = False.ToString
					End If
				End If
				Return m_IncludeAccountInOrgDrop
			End Get
		End Property
#End Region
	End Class
#End Region

#Region "OTHER UTILITY FUNCTIONS"
	''' <summary>
	''' Each instance reuses one parent-lookup command across loop steps. The shared helpers create
	''' and dispose an instance per call.
	''' </summary>
	Public Class RecursiveParentSearch
		Inherits DisposableBase

		Public Shared Function GetSearchWithParents(ByVal childOrgGuid As Guid, ByVal orgGuidFieldToSearch As String, ByVal includeNullSearch As Boolean) As Group
			Using cmd As New RecursiveParentSearch
				Return cmd.LoadSearchWithParents(childOrgGuid, orgGuidFieldToSearch, includeNullSearch)
			End Using
		End Function

		Public Shared Function DetermineIfOrgIsParentForChild(ByVal childOrgGuid As Guid, ByVal testParentOrgGuid As Guid) As Boolean
			Using cmd As New RecursiveParentSearch
				Return cmd.TestOrgIsParentForChildOrg(childOrgGuid, testParentOrgGuid)
			End Using
		End Function

		''' <summary>
		''' Stops at the first organization found in the child's chain; an empty list gives False.
		''' </summary>
		Public Shared Function DetermineIfAnyOrgIsParentForChild(ByVal childOrgGuid As Guid, ByVal lstTestOrgs As IEnumerable(Of Guid)) As Boolean
			Using cmd As New RecursiveParentSearch
				For Each tstOrgGuid As Guid In lstTestOrgs
					If cmd.TestOrgIsParentForChildOrg(childOrgGuid, tstOrgGuid) Then Return True
				Next
			End Using
			Return False
		End Function

		Public Sub New()
			m_cmdSelectOrg = New LoadParentOrgGuidCommand
		End Sub

		Private WithEvents m_cmdSelectOrg As LoadParentOrgGuidCommand
		''' <summary>
		''' Example: child C whose parent is P, with P's parent Guid.Empty, gives field = C OR field
		''' = P, plus field IS NULL when requested. An empty starting GUID yields only the optional
		''' null item.
		''' </summary>
		Public Function LoadSearchWithParents(ByVal orgGuid As Guid, ByVal orgGuidFieldToSearch As String, ByVal includeNullSearch As Boolean) As Group
			Dim search As New Group(SearchOperator.Or)

			Do Until (orgGuid = Guid.Empty)
				search.AddItemToSearch(New Item(orgGuidFieldToSearch, "=", orgGuid, DbType.Guid))
				orgGuid = m_cmdSelectOrg.LoadParentGuidForOrg(orgGuid)
			Loop

			If (includeNullSearch = True) Then
				search.AddItemToSearch(New Item(orgGuidFieldToSearch, " IS ", System.DBNull.Value, DbType.Guid))
			End If
			Return search
		End Function

		''' <summary>
		''' Returns True when the test GUID is the child itself, since the comparison runs before
		''' the first step up the chain. Reaching Guid.Empty without a match gives False.
		''' </summary>
		Public Function TestOrgIsParentForChildOrg(ByVal childOrgGuid As Guid, ByVal testParentOrgGuid As Guid) As Boolean
			Do Until (childOrgGuid = Guid.Empty)
				If (childOrgGuid = testParentOrgGuid) Then Return True
				childOrgGuid = m_cmdSelectOrg.LoadParentGuidForOrg(childOrgGuid)
			Loop
			Return False
		End Function

		''' <summary>
		''' Releases the parent-lookup command shared by both walking methods.
		''' </summary>
		Protected Overrides Sub DoDispose()
			ObjectHelper.DisposeExistingObject(m_cmdSelectOrg)
			m_cmdSelectOrg = Nothing
		End Sub

	End Class
#End Region
End Namespace
