' Builds one aggregate query for a billing account that walks from the account through its billed
' history and recurring charges to each assigned item. Two OUTER APPLY lookups then search for an
' account link for the history's account, one on the item's own assignment and one on that
' assignment's parent. Items with neither link are kept, filtered by account, fiscal-year rule and
' item type, grouped per item, and returned when either charge total is non-zero. While building,
' the command records where the account and fiscal-year parameters landed. ExecuteReader fills
' them by those positions and wraps the reader in ReadHelper, which looks up its column ordinals
' through the same QuerySchema instance.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports System.Data.Common

Namespace Helpers.DAOCore.Billing

	''' <summary>
	''' <para>Purpose:</para>
	''' <para>1. To get all orphaned (direct or child) account recurring charges that need refund</para>
	''' <para>2. Refund needed applies to the given fiscal year</para>
	''' <para>3. Official account takes all billing history of all fiscal years regardless of fiscal year passed</para>
	''' </summary>
	Public Class GetOrphanedAccountRecurringChargesNeedingRefund
		Inherits BaseCommand

		#Region "Member Variables"
		''' <summary>
		''' Shared by the SQL builder and every ReadHelper, so the aliases written into the query
		''' and the names the reader looks up come from one place.
		''' </summary>
		Private ReadOnly Sch As New QuerySchema
		#End Region

		#Region "Constructors"

		''' <summary>
		''' Each constructor passes its argument to BaseCommand, then calls InitProperties, which
		''' calls InitCommand.
		''' </summary>
		Public Sub New()
			MyBase.New
			InitProperties()
		End Sub

		Public Sub New(ByVal e As ArgsBaseDataCommand)
			MyBase.New(e)
			InitProperties()
		End Sub

		Public Sub New(ByVal cnx As IConnectionManager)
			MyBase.New(cnx)
			InitProperties()
		End Sub

		Public Sub New(ByVal manager As IDAOManager)
			MyBase.New(manager)
			InitProperties()
		End Sub

		Private Sub InitProperties()
			Me.InitCommand()
		End Sub

		#End Region

		#Region "Public Methods"

		''' <summary>
		''' Order matters because each step appends text: the applies must follow the FROM joins
		''' they correlate with and precede the WHERE that tests their aliases, and the WHERE steps
		''' record the parameter positions ExecuteReader later writes to.
		''' </summary>
		Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)

			ConfigureBuilder_AddSelectClause(sqlBuilder)
			ConfigureBuilder_AddFromClause(sqlBuilder)
			ConfigureBuilder_AddDirectAccountApply(sqlBuilder)
			ConfigureBuilder_AddChildAccountApply(sqlBuilder)
			ConfigureBuilder_AddWhereClause(sqlBuilder)
			ConfigureBuilder_AddGroupByAndHavingClause(sqlBuilder)

		End Sub

		''' <summary>
		''' Adds SELECT clause
		''' </summary>
		''' <remarks>
		''' SELECT EquipmentServiceAssignedItem.GUID
		''' ,SUM(EquipmentServiceBilledRecurring.Recurring_Charge) AS TotalReimbursableRecurringCharge
		''' ,SUM(EquipmentServiceBilledRecurring.Mission_Funded_Recurring_Charge) AS TotalMissionFundedRecurringCharge
		''' </remarks>
		Private Sub ConfigureBuilder_AddSelectClause(ByVal sqlBuilder As ICommandBuilder)
			'! EquipmentServiceAssignedItem.GUID
			'! SUM(EquipmentServiceBilledRecurring.Recurring_Charge) AS TotalReimbursableRecurringCharge
			'! SUM(EquipmentServiceBilledRecurring.Mission_Funded_Recurring_Charge) AS TotalMissionFundedRecurringCharge
			Dim fieldList As New List(Of ISelectField)
			' The assigned item's GUID is both the first column and the GROUP BY key, so each
			' result row is one item.
			fieldList.Add(SelectField.CreateMatching(Sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID, True)))
			' The SUM expressions come from QuerySchema so the select list and the HAVING clause
			' use identical text; their aliases are the names ReadHelper resolves.
			fieldList.Add(SelectField.Create(Sch.FnSumReimbursableRecurringCharge, Sch.FnTotalReimbursableRecurringCharge))
			fieldList.Add(SelectField.Create(Sch.FnSumMissionFundedRecurringCharge, Sch.FnTotalMissionFundedRecurringCharge))
			sqlBuilder.AddSelectClauseWithFieldList(fieldList)
		End Sub

		Private Sub ConfigureBuilder_AddFromClause(ByVal sqlBuilder As ICommandBuilder)
			With sqlBuilder
				.AddFromClause()
				' Inner joins keep only accounts that have billed history, history rows that have
				' recurring charges, and charges whose assigned item exists.
				.AddInnerJoin(Sch.BillingAccount.TableName, Sch.BillingAccount.Fn(Schema.BillingAccount.Fields.GUID), Sch.BilledHistory.TableName, Sch.BilledHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID), True)
				.AddInnerJoin(Sch.BilledHistory.TableName, Sch.BilledHistory.Fn(Schema.BilledHistory.Fields.GUID), Sch.EquipmentServiceBilledRecurring.TableName, Sch.EquipmentServiceBilledRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID))
				.AddInnerJoin(Sch.EquipmentServiceBilledRecurring.TableName, Sch.EquipmentServiceBilledRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.EquipmentServiceAssignedItemGUID), Sch.EquipmentServiceAssignedItem.TableName, Sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID))
			End With
		End Sub

		''' <summary>
		''' Adds direct account apply
		''' </summary>
		''' <remarks>
		''' OUTER APPLY
		''' (
		'''	SELECT TOP 1 BilledAssignmentAccounts.GUID
		'''	FROM BilledAssignmentAccounts
		'''	WHERE BilledAssignmentAccounts.Billing_Account_GUID = 
		''' 		  BilledHistory.Billing_Account_GUID
		'''    AND BilledAssignmentAccounts.Billing_History_Assignment_GUID = EquipmentServiceAssignedItem.Billing_History_Assignment_GUID
		''' ) AS AccountApplyResult
		''' </remarks>
		Private Sub ConfigureBuilder_AddDirectAccountApply(ByVal sqlBuilder As ICommandBuilder)
			With sqlBuilder
				' OUTER APPLY keeps every outer row even when the subquery finds nothing, leaving
				' the apply's GUID column NULL; that NULL is what marks an item as orphaned.
				.AddOuterApplyClause()
				.AddRawSQLText("(")
				'BEGIN APPLY
				.AddSelectClause()
				.AddTopClause()
				.AddRawSQLText(Sch.BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.GUID, True))
				.AddFromClause()
				.AddRawSQLText(Sch.BilledAssignmentAccounts.TableName)
				.AddWhereClause()
				' Both conditions are correlated to the outer row: a direct link is a
				' BilledAssignmentAccounts row for the history's account on the item's own
				' assignment.
				.AddCompareFieldExpression(Sch.BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID, True), "=", Sch.BilledHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, True))
				.AddAndClause()
				.AddCompareFieldExpression(Sch.BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID, True), "=", Sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID, True))
				'END APPLY
				.AddRawSQLText(") AS " & Sch.PrimaryApplyName)
			End With
		End Sub

		''' <summary>
		''' Adds child account apply
		''' </summary>
		''' <remarks>
		'''	OUTER APPLY
		''' (
		'''	SELECT TOP 1 BilledAssignmentAccounts.GUID
		'''	FROM BilledAssignment
		'''	  INNER JOIN BilledAssignmentAccounts ON BilledAssignment.Parent_GUID = 
		''' 				BilledAssignmentAccounts.Billing_History_Assignment_GUID
		'''	 WHERE BilledAssignmentAccounts.Billing_Account_GUID = BilledHistory.Billing_Account_GUID
		'''		AND BilledAssignment.GUID = EquipmentServiceAssignedItem.Billing_History_Assignment_GUID
		''' ) AS ChildAccountApplyResult
		''' </remarks>
		Private Sub ConfigureBuilder_AddChildAccountApply(ByVal sqlBuilder As ICommandBuilder)
			With sqlBuilder

				' Same pattern as the direct apply, but the match climbs one level: the link must
				' sit on the parent of the item's assignment, found through
				' BilledAssignment.ParentGUID.
				.AddOuterApplyClause()
				.AddRawSQLText("(")
				'BEGIN APPLY
				.AddSelectClause()
				.AddTopClause()
				.AddRawSQLText(Sch.BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.GUID, True))
				.AddFromClause()
				.AddInnerJoin(Sch.BilledAssignment.TableName,
											Sch.BilledAssignment.Fn(Schema.BilledAssignment.Fields.ParentGUID),
											Sch.BilledAssignmentAccounts.TableName,
											Sch.BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID), True)
				.AddWhereClause()
				.AddCompareFieldExpression(Sch.BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID, True), "=", Sch.BilledHistory.Fn(Schema.BilledHistory.Fields.BillingAccountGUID, True))
				.AddAndClause()
				.AddCompareFieldExpression(Sch.BilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID, True), "=", Sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID, True))
				'END APPLY
				.AddRawSQLText(") AS " & Sch.ChildApplyName)

			End With
		End Sub

		''' <summary>
		''' Adds WHERE clause
		''' </summary>
		''' <remarks>
		''' WHERE AccountApplyResult.GUID IS NULL
		''' AND ChildAccountApplyResult.GUID IS NULL
		''' AND BillingAccount.GUID = @P_BILLING_ACCOUNT_GUID
		''' AND (
		'''	BillingAccount.Account_Type <> BillingAccount.Account_Type.Official
		'''	OR BilledHistory.Fiscal_Year = @P_FISCAL_YEAR
		''' )
		''' AND EquipmentServiceBilledRecurring.Item_Type NOT IN (
		'''	BilledAssignment.ItemType.FiscalYearBudgetVersion
		'''	,BilledAssignment.ItemType.MilitaryPay
		'''	,BilledAssignment.ItemType.PrepReserves
		''' )
		''' </remarks>
		Private Sub ConfigureBuilder_AddWhereClause(ByVal sqlBuilder As ICommandBuilder)

			With sqlBuilder
				' Only the first helper opens without AND, so OrphanedItemsOnly must stay first
				' and every later helper must begin with AddAndClause.
				.AddWhereClause()
				ConfigureBuilder_AddWhereClause_OrphanedItemsOnly(sqlBuilder)
				ConfigureBuilder_AddWhereClause_BillingAccountGuid(sqlBuilder)
				ConfigureBuilder_AddWhereClause_FiscalYearForOfficial(sqlBuilder)
				ConfigureBuilder_AddWhereClause_ExcludeItemTypesNotUsingAccountManagement(sqlBuilder)
			End With

		End Sub

		Private Sub ConfigureBuilder_AddWhereClause_OrphanedItemsOnly(ByVal sqlBuilder As ICommandBuilder)
			With sqlBuilder
				' Both applies must come back empty. For example, an item passes when neither its
				' assignment nor that assignment's parent has a link for the history's account; a
				' link on either one removes the item.
				.AddSQLNullExpression(Sch.FnPrimaryApplyBilledAssignmentAccountGuid, " IS ")
				.AddAndClause()
				.AddSQLNullExpression(Sch.FnChildApplyBilledAssignmentAccountGuid, " IS ")
			End With
		End Sub

		Private Sub ConfigureBuilder_AddWhereClause_BillingAccountGuid(ByVal sqlBuilder As ICommandBuilder)
			With sqlBuilder
				.AddAndClause()
				' The position the builder reports for the new parameter is stored so
				' ExecuteReader can set the account GUID without relying on parameter order.
				PosBillingAccountGuid = .AddSQLExpression(Sch.BillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True), "=", Guid.Empty).Value
			End With
		End Sub

		Private Sub ConfigureBuilder_AddWhereClause_FiscalYearForOfficial(ByVal sqlBuilder As ICommandBuilder)
			With sqlBuilder
				.AddAndClause()
				' History rows of an Official account count only when their Fiscal_Year equals the
				' passed year, while rows of any other account type count for every fiscal year.
				' The parentheses keep this OR from escaping the surrounding ANDs.
				.AddRawSQLText("(")
				.AddSQLExpression(Sch.BillingAccount.Fn(Schema.BillingAccount.Fields.Account_Type, True), "<>", Schema.BillingAccount.Account_Type.Official)
				.AddOrClause()
				' Recorded like the account position; ExecuteReader writes the fiscal year here.
				PosFiscalYear = .AddSQLExpression(Sch.BilledHistory.Fn(Schema.BilledHistory.Fields.Fiscal_Year, True), "=", String.Empty).Value
				.AddRawSQLText(")")
			End With
		End Sub

		Private Sub ConfigureBuilder_AddWhereClause_ExcludeItemTypesNotUsingAccountManagement(ByVal sqlBuilder As ICommandBuilder)
			Dim fldItemType As String = Sch.EquipmentServiceBilledRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.Item_Type, False)
			With sqlBuilder
				' Exclude from refund:
				'	1. Item types not needing account
				'	2. Prep reserves items
				'	3. JRM items - using fiscal year budget version instead
				.AddAndClause()
				' Three separate <> tests drop rows of the listed item types; a row whose
				' Item_Type is NULL is dropped too, since comparing NULL with <> is never true in
				' SQL.
				.AddSQLExpression(fldItemType, "<>", BilledAssignment.ItemType.FiscalYearBudgetVersion)
				.AddAndClause()
				.AddSQLExpression(fldItemType, "<>", BilledAssignment.ItemType.MilitaryPay)
				.AddAndClause()
				.AddSQLExpression(fldItemType, "<>", BilledAssignment.ItemType.PreparationReserves)
			End With
		End Sub

		''' <summary>
		''' Adds GROUP BY and HAVING clause
		''' </summary>
		''' <remarks>
		'''	GROUP BY EquipmentServiceAssignedItem.GUID
		''' HAVING SUM(EquipmentServiceBilledRecurring.Recurring_Charge) <> 0
		'''		OR SUM(EquipmentServiceBilledRecurring.Mission_Funded_Recurring_Charge) <> 0	'Orphaned Mission Funded Cost is not being created
		''' </remarks>
		Private Sub ConfigureBuilder_AddGroupByAndHavingClause(ByVal sqlBuilder As ICommandBuilder)
			With sqlBuilder
				' Totals are per assigned item across all its qualifying history rows. For
				' example, a recurring charge of 50 and a later -50 on the same item sum to 0, and
				' if the mission-funded sum is also 0, the HAVING test drops the item.
				.AddGroupByClause()
				.AddRawSQLText(Sch.EquipmentServiceAssignedItem.Fn(Schema.EquipmentServiceAssignedItem.Fields.GUID, True))
				.AddHavingClause()
				sqlBuilder.AddSQLExpression(Sch.FnSumReimbursableRecurringCharge, "<>", 0)
				sqlBuilder.AddOrClause()
				sqlBuilder.AddSQLExpression(Sch.FnSumMissionFundedRecurringCharge, "<>", 0)
			End With
		End Sub

		''' <summary>
		''' Parameter indexes captured while the WHERE clause is built and read by ExecuteReader;
		''' both stay 0 until their builder steps run.
		''' </summary>
		Private Property PosBillingAccountGuid As Integer
		Private Property PosFiscalYear As Integer
		''' <summary>
		''' Overload function which loads parameters as input
		''' </summary>
		''' <param name="billingAccountGuid"></param>
		''' <param name="fiscalYear"></param>
		Public Function ExecuteReader(ByVal billingAccountGuid As Guid,
									  ByVal fiscalYear As String) As ReadHelper
			' Parameters are addressed by the recorded positions rather than fixed indexes, so
			' reordering the WHERE helpers does not break this method.
			m_dbCommand.Parameters(PosBillingAccountGuid).Value = billingAccountGuid
			m_dbCommand.Parameters(PosFiscalYear).Value = StringManip.ObjectToString(fiscalYear)
			' The caller owns the returned ReadHelper and must dispose it to release the reader.
			Return New ReadHelper(DAOManager.ExecutionManager.ExecuteReader(m_dbCommand), Sch)
		End Function

		#End Region

		#Region "Nested Types"

		''' <summary>
		''' Table/field list mnemonics
		''' </summary>
		Friend Class QuerySchema

			''' <summary>
			''' These properties produce the apply alias, a dot, and the GUID field text Fn returns
			''' with False, so the WHERE tests the apply's output column rather than the base table.
			''' </summary>
			Friend ReadOnly Property FnPrimaryApplyBilledAssignmentAccountGuid As String
				Get
					Return FnApplyBilledAssignmentAccountGuid(PrimaryApplyName)
				End Get
			End Property

			Friend ReadOnly Property FnChildApplyBilledAssignmentAccountGuid As String
				Get
					Return FnApplyBilledAssignmentAccountGuid(ChildApplyName)
				End Get
			End Property

			Private ReadOnly Property FnApplyBilledAssignmentAccountGuid(ByVal applyName As String) As String
				Get
					Return String.Concat(applyName, ".", BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.GUID, False))
				End Get
			End Property

			Friend ReadOnly Property FnSumReimbursableRecurringCharge As String
				Get
					Return String.Concat("SUM(", EquipmentServiceBilledRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.Recurring_Charge, True), ")")
				End Get
			End Property

			Friend ReadOnly Property FnSumMissionFundedRecurringCharge As String
				Get
					Return String.Concat("SUM(", EquipmentServiceBilledRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.Mission_Funded_Recurring_Charge, True), ")")
				End Get
			End Property

			Friend ReadOnly BillingAccount As New Schema.BillingAccount
			Friend ReadOnly BilledHistory As New Schema.BilledHistory
			Friend ReadOnly BilledAssignment As New Schema.BilledAssignment
			Friend ReadOnly BilledAssignmentAccounts As New Schema.BilledAssignmentAccounts
			Friend ReadOnly EquipmentServiceBilledRecurring As New Schema.EquipmentServiceBilledRecurring
			Friend ReadOnly EquipmentServiceAssignedItem As New Schema.EquipmentServiceAssignedItem
			''' <summary>
			''' Alias names written after each apply's closing parenthesis and reused, through the
			''' Fn...Guid properties, in the orphan test; changing one changes both.
			''' </summary>
			Friend ReadOnly PrimaryApplyName As String = "AccountApplyResult"
			Friend ReadOnly ChildApplyName As String = "ChildAccountApplyResult"
			Friend ReadOnly FnTotalReimbursableRecurringCharge As String = "TotalReimbursableRecurringCharge"
			Friend ReadOnly FnTotalMissionFundedRecurringCharge As String = "TotalMissionFundedRecurringCharge"
		End Class

		''' <summary>
		''' Class to read fields natively
		''' </summary>
		Public Class ReadHelper
			Inherits Utilities.BaseClass.DisposableBase

			''' <summary>
			''' Ordinals are resolved once, right after execution and before the first Read;
			''' GetOrdinal throws IndexOutOfRangeException if a name is not among the result
			''' columns.
			''' </summary>
			Friend Sub New(ByVal p_reader As DbDataReader, ByVal sch As QuerySchema)
				Me.Reader = p_reader
				PosBilledAssignmentItemGUID = Reader.GetOrdinal(sch.EquipmentServiceBilledRecurring.Fn(Schema.EquipmentServiceBilledRecurring.Fields.GUID, False))
				PosTotalMissionFundedRecurringCharge = Reader.GetOrdinal(sch.FnTotalMissionFundedRecurringCharge)
				PosTotalReimbursableRecurringCharge = Reader.GetOrdinal(sch.FnTotalReimbursableRecurringCharge)
			End Sub

			Private Property Reader As DbDataReader
			Private Property PosBilledAssignmentItemGUID As Integer
			Private Property PosTotalReimbursableRecurringCharge As Integer
			Private Property PosTotalMissionFundedRecurringCharge As Integer

			''' <summary>
			''' Values come from the current row, so these getters are valid only after Read has
			''' returned True.
			''' </summary>
			Public ReadOnly Property CurrentBilledAssignmentItemGUIDValue() As Guid
				Get
					Return Reader.GetGuid(PosBilledAssignmentItemGUID)
				End Get
			End Property

			Public ReadOnly Property CurrentTotalReimbursableChargeValue() As Decimal
				Get
					Return Reader.GetDecimal(PosTotalReimbursableRecurringCharge)
				End Get
			End Property

			Public ReadOnly Property CurrentTotalMissionFundedCharge() As Decimal
				Get
					Return Reader.GetDecimal(PosTotalMissionFundedRecurringCharge)
				End Get
			End Property

			Public Function Read() As Boolean
				Return Reader.Read()
			End Function

			''' <summary>
			''' HasRows tells whether the query returned any item at all, without advancing the
			''' reader.
			''' </summary>
			Public ReadOnly Property HasRows() As Boolean
				Get
					Return Reader.HasRows
				End Get
			End Property

			''' <summary>
			''' Hands the reader to ObjectHelper.DisposeExistingObject and clears the reference, so
			''' a later access throws rather than reading a disposed reader.
			''' </summary>
			Protected Overrides Sub DoDispose()
				ObjectHelper.DisposeExistingObject(Reader)
				Reader = Nothing
			End Sub
		End Class

		#End Region

	End Class

End Namespace
