' Two commands run the same join for one billing account. The join goes from assigned items to
' their billed recurring charges, then to the account links of each item's assignment, then to the
' billed history those charges belong to. A link counts only when its account equals the history's
' account and its charge type is reimbursable or mission-funded. The first class returns a single
' GUID as an existence check, and the second loads the matching charge rows into a DataTable. In
' both, ConfigureBuilder adds the account parameter first and the two charge types after it, and
' the load methods fill m_dbCommand.Parameters by those positions before executing.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.Utilities


Namespace Helpers.DAOCore.Billing

	''' <summary>
	''' Its select list is only the history row's account GUID, so any result row carries the very
	''' GUID the WHERE clause filtered on.
	''' </summary>
	Public Class GetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits

		Inherits BaseCommand

		#Region "Constructors"

		''' <summary>
		''' Every constructor passes its argument to BaseCommand and then calls InitProperties,
		''' which calls InitCommand; the parameter positions the load method writes to come from the
		''' expressions ConfigureBuilder adds.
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

		Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
			With sqlBuilder
				Dim sch As New Schema.BilledHistory
				Dim billedAssignmentAccountsSchema As New Schema.BilledAssignmentAccounts
				Dim eSBilledRecurringSchema As New Schema.EquipmentServiceBilledRecurring
				Dim eSAssignedItemSchema As New Schema.EquipmentServiceAssignedItem

				.AddSelectClause()

				.AddRawSQLText(sch.Fn(sch.Fields.BillingAccountGUID, True))

				.AddFromClause()
				.AddInnerJoin(eSAssignedItemSchema.TableName, eSAssignedItemSchema.Fn(eSAssignedItemSchema.Fields.GUID), eSBilledRecurringSchema.TableName, eSBilledRecurringSchema.Fn(eSBilledRecurringSchema.Fields.EquipmentServiceAssignedItemGUID), True)
				.AddInnerJoin(eSAssignedItemSchema.TableName, eSAssignedItemSchema.Fn(eSAssignedItemSchema.Fields.BilledAssignmentGUID), billedAssignmentAccountsSchema.TableName, billedAssignmentAccountsSchema.Fn(billedAssignmentAccountsSchema.Fields.BilledAssignmentGUID))
				.AddInnerJoin(eSBilledRecurringSchema.TableName, eSBilledRecurringSchema.Fn(eSBilledRecurringSchema.Fields.BilledHistoryGUID), sch.TableName, sch.Fn(sch.Fields.GUID))

				' This AND follows the last join, so it extends that join's ON condition: a link
				' row counts only when its account is the account the history row was billed to.
				.AddAndClause()
				.AddRawSQLText(billedAssignmentAccountsSchema.Fn(billedAssignmentAccountsSchema.Fields.BillingAccountGUID, True))
				.AddRawSQLText(" = ")
				.AddRawSQLText(sch.Fn(sch.Fields.BillingAccountGUID, True))

				.AddWhereClause()
				.AddSQLExpression(sch.Fn(sch.Fields.BillingAccountGUID, True), "=", Guid.Empty)

				.AddAndClause()
				' The parentheses keep the OR inside this AND; without them, AND binding tighter
				' than OR would let any mission-funded link match whatever the account filter
				' says.
				.AddRawSQLText("(")
				.AddSQLExpression(billedAssignmentAccountsSchema.Fn(billedAssignmentAccountsSchema.Fields.ChargeType, True), "=", BilledAssignmentAccounts.ChargeType.ReimbursableVersionCharge)
				.AddOrClause()
				.AddSQLExpression(billedAssignmentAccountsSchema.Fn(billedAssignmentAccountsSchema.Fields.ChargeType, True), "=", BilledAssignmentAccounts.ChargeType.MissionFundedVersionCharge)
				.AddRawSQLText(")")
			End With
		End Sub

		''' <summary>
		''' Returns billingAccountGUID itself when at least one matching charge exists, because the
		''' only selected column is filtered to equal it; with no match, the result is whatever
		''' GuidHelper.ObjectToGuid makes of the scalar returned.
		''' </summary>
		Public Function LoadBillingAccountGUID(ByVal billingAccountGUID As Guid) As Guid
			m_dbCommand.Parameters(0).Value = billingAccountGUID
			' The two charge-type parameters get the same values ConfigureBuilder used, so each
			' execution filters on exactly these two types.
			m_dbCommand.Parameters(1).Value = BilledAssignmentAccounts.ChargeType.ReimbursableVersionCharge
			m_dbCommand.Parameters(2).Value = BilledAssignmentAccounts.ChargeType.MissionFundedVersionCharge

			Return GuidHelper.ObjectToGuid(DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand))
		End Function


		#End Region

	End Class

	''' <summary>
	''' Lists the given account's billed recurring charges whose assigned item is linked back to that
	''' same account with a reimbursable or mission-funded charge type: the charges that
	''' GetExistsByBillingAccountGUIDBillingDatesForBilledAssignmentItemCredits tests for.
	''' </summary>
	Public Class GetRecordChargesByBillingAccountGUIDForBilledAssignmentItemCredits

		Inherits BaseCommand

		#Region "Constructors"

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

		Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
			With sqlBuilder
				Dim sch As New Schema.BilledHistory
				Dim billedAssignmentAccountsSchema As New Schema.BilledAssignmentAccounts
				Dim eSBilledRecurringSchema As New Schema.EquipmentServiceBilledRecurring
				Dim eSAssignedItemSchema As New Schema.EquipmentServiceAssignedItem

				' Six columns, in this order, become the DataTable's columns: the recurring charge
				' GUID, its assigned item and history GUIDs, both charge amounts, and the matched
				' link's charge type.
				.AddSelectClause()
				.AddRawSQLText(eSBilledRecurringSchema.Fn(eSBilledRecurringSchema.Fields.GUID, True))
				.AddCommaToSQLText()
				.AddRawSQLText(eSBilledRecurringSchema.Fn(eSBilledRecurringSchema.Fields.EquipmentServiceAssignedItemGUID, True))
				.AddCommaToSQLText()
				.AddRawSQLText(eSBilledRecurringSchema.Fn(eSBilledRecurringSchema.Fields.BilledHistoryGUID, True))
				.AddCommaToSQLText()
				.AddRawSQLText(eSBilledRecurringSchema.Fn(eSBilledRecurringSchema.Fields.Recurring_Charge, True))
				.AddCommaToSQLText()
				.AddRawSQLText(eSBilledRecurringSchema.Fn(eSBilledRecurringSchema.Fields.Mission_Funded_Recurring_Charge, True))
				.AddCommaToSQLText()
				.AddRawSQLText(billedAssignmentAccountsSchema.Fn(billedAssignmentAccountsSchema.Fields.ChargeType, True))

				.AddFromClause()
				' Because links join on the assignment GUID, a charge appears once for each link
				' row tying its item's assignment to the account with one of the two charge types,
				' so one charge can yield two rows.
				.AddInnerJoin(eSAssignedItemSchema.TableName, eSAssignedItemSchema.Fn(eSAssignedItemSchema.Fields.GUID), eSBilledRecurringSchema.TableName, eSBilledRecurringSchema.Fn(eSBilledRecurringSchema.Fields.EquipmentServiceAssignedItemGUID), True)
				.AddInnerJoin(eSAssignedItemSchema.TableName, eSAssignedItemSchema.Fn(eSAssignedItemSchema.Fields.BilledAssignmentGUID), billedAssignmentAccountsSchema.TableName, billedAssignmentAccountsSchema.Fn(billedAssignmentAccountsSchema.Fields.BilledAssignmentGUID))
				.AddInnerJoin(eSBilledRecurringSchema.TableName, eSBilledRecurringSchema.Fn(eSBilledRecurringSchema.Fields.BilledHistoryGUID), sch.TableName, sch.Fn(sch.Fields.GUID))

				' Extends the last join's ON condition, as in the exists command: the item's
				' account link must be the account the history row was billed to.
				.AddAndClause()
				.AddRawSQLText(billedAssignmentAccountsSchema.Fn(billedAssignmentAccountsSchema.Fields.BillingAccountGUID, True))
				.AddRawSQLText(" = ")
				.AddRawSQLText(sch.Fn(sch.Fields.BillingAccountGUID, True))

				.AddWhereClause()
				.AddSQLExpression(sch.Fn(sch.Fields.BillingAccountGUID, True), "=", Guid.Empty)

				.AddAndClause()
				.AddRawSQLText("(")
				.AddSQLExpression(billedAssignmentAccountsSchema.Fn(billedAssignmentAccountsSchema.Fields.ChargeType, True), "=", BilledAssignmentAccounts.ChargeType.ReimbursableVersionCharge)
				.AddOrClause()
				.AddSQLExpression(billedAssignmentAccountsSchema.Fn(billedAssignmentAccountsSchema.Fields.ChargeType, True), "=", BilledAssignmentAccounts.ChargeType.MissionFundedVersionCharge)
				.AddRawSQLText(")")
			End With
		End Sub

		''' <summary>
		''' One row per matching recurring charge; an empty table when the account has none.
		''' </summary>
		Public Function LoadCharges(ByVal billingAccountGUID As Guid) As DataTable
			' Parameters by position, in the order the expressions were added.
			m_dbCommand.Parameters(0).Value = billingAccountGUID
			m_dbCommand.Parameters(1).Value = BilledAssignmentAccounts.ChargeType.ReimbursableVersionCharge
			m_dbCommand.Parameters(2).Value = BilledAssignmentAccounts.ChargeType.MissionFundedVersionCharge

			Dim dt As New DataTable
			' DataTable.Load drains the reader, and the Using block disposes it once loading ends
			' or throws.
			Using reader As System.Data.Common.DbDataReader = Me.ExecuteReader()
				dt.Load(reader)
			End Using
			Return dt
		End Function

		#End Region

	End Class

End Namespace
