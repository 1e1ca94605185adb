' Builds the SQL SELECT text and column metadata for four database views over billing accounts.
' Each class fills its m_DbFields collection once, through ViewFields and GetFields, and then
' appends SQL pieces to a StringBuilder in CreateViewSelectQueryText. AccountLastCurrentDueDate
' reads AcctBalanceAndPendingPayment. AccountDaysPastDue reads base tables through chained OUTER
' APPLY subqueries whose order matters. AccountOverdueBalance layers balances on top of
' AccountDaysPastDue, and AccountBalanceWithStanding joins billing accounts to
' AccountOverdueBalance and other views. Several GetFields methods rewrite the field objects of
' freshly created source views so that the added columns point at those views' own columns.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema


	Partial Public Class View
		Partial Public Class AccountLastCurrentDueDate
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			''' <summary>
			''' Repoints each field of a fresh AcctBalanceAndPendingPayment instance at its own view
			''' column by setting PermName to the in-view name and TableName to the view name. It
			''' then looks up two of those fields on the same instance, so the rewrite has to run
			''' first.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim sch As New AcctBalanceAndPendingPayment

				For Each i In sch.ViewFields
					i.PermName = i.NameInView
					i.TableName = sch.ViewName
				Next

				m_DbFields = New DBFieldCollection()

				' The account key is added under the Count aggregate and Due_Date under Max.
				' Together with the WHERE built below, Last_Current_Due_Date is the latest due
				' date among qualifying rows. For example, with rows D1 (Amount_Past_Due 0) and D2
				' (Amount_Past_Due 50, balance 20), only D1 qualifies.
				m_DbFields.Add(sch.ViewFieldItem(AcctBalanceAndPendingPayment.Fields.BillingAccountGUID),
							   AccountLastCurrentDueDate.Fields.GUID.ToString(),
							   DBField.SqlAggregateType.Count)

				m_DbFields.Add(sch.ViewFieldItem(AcctBalanceAndPendingPayment.Fields.Due_Date),
							   AccountLastCurrentDueDate.Fields.Last_Current_Due_Date.ToString(),
							   DBField.SqlAggregateType.Max)

				Return m_DbFields
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim sch As New AcctBalanceAndPendingPayment
					Dim SQL As New System.Text.StringBuilder(1024)

					SQL.Append(CreateSelectClause(ViewFields, databaseType))
					SQL.Append(FROM)
					SQL.Append(sch.ViewName)
					SQL.Append(WHERE)
					' A row qualifies when either amount is zero or negative. Because the two
					' tests are joined by OR, a row with Amount_Past_Due 50 but
					' Balance_After_Pending_Payments -5 still counts.
					SQL.Append(ADOMod.SQLExpr(sch.Fn(AcctBalanceAndPendingPayment.Fields.Amount_Past_Due), "<=", 0, GetType(Decimal)))
					SQL.Append([OR])
					SQL.Append(ADOMod.SQLExpr(sch.Fn(AcctBalanceAndPendingPayment.Fields.Balance_After_Pending_Payments), "<=", 0, GetType(Decimal)))
					' The GROUP BY is appended straight after the WHERE condition, so it is built
					' from the same ViewFields, with their aggregate types, that shaped the select
					' list.
					SQL.Append(CreateGroupByClause(ViewFields, databaseType))

					Return SQL.ToString
				End Get
			End Property

			''' <summary>
			''' Returns the enum member's name, which is also the column name used in GetFields,
			''' optionally qualified as AccountLastCurrentDueDate.&lt;name&gt;.
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "AccountLastCurrentDueDate." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Builds the collection once per instance and reuses it afterwards, so changes
					' made by callers to the returned collection persist for this instance.
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					' Routes through ViewFields so a lookup works before the columns exist. The
					' key is the enum name, matching the names passed to Add in GetFields.
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

		End Class


		Partial Public Class AccountDaysPastDue
			Implements IClsDatabaseView
			Implements IClsDataDefinition


			''' <summary>
			''' Returns a new metadata object on each call, listing BillingAccount and
			''' BilledAssignmentAccount as action classes.
			''' </summary>
			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim result As New MetaSchemaProperties

				result.ActionClass.Add("BillingAccount")
				result.ActionClass.Add("BilledAssignmentAccount")

				Return result
			End Function

			''' <summary>
			''' Builds the query as a SELECT from the BillingAccount table followed by four OUTER
			''' APPLY subqueries and a final filter. OUTER APPLY keeps accounts for which a subquery
			''' returns nothing, leaving its columns NULL. The billed-history apply refers to
			''' TotalAdjustmentCredit and to the funding alias's TotalPayment, so the adjustment and
			''' funding applies must be appended before it.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get

					Dim varSchema As New ViewSchema

					Dim str As New StringBuilder(1024)

					str.Append(CreateSelectClause(ViewFields, databaseType))

					str.Append(FROM)
					str.Append(varSchema.BillingAccount.TableName)

					CreateView_AccountStatusManagementApply(str, varSchema)
					CreateView_BillingAccountAdjustmentApply(str, varSchema)
					CreateView_BillingAccountFundingApply(str, varSchema)
					CreateView_BilledHistoryApply(str, varSchema)
					CreateView_AddFinalWhereClause(str, varSchema)

					Return str.ToString

				End Get
			End Property

			''' <summary>
			''' Takes the latest applied status for the account. Rows with a NULL Date_Applied are
			''' excluded, and TOP 1 ordered by Date_Applied DESC keeps the newest. An account with
			''' no applied status gets a NULL Status, which GetFields maps to 0.
			''' </summary>
			Private Sub CreateView_AccountStatusManagementApply(str As System.Text.StringBuilder, sch As ViewSchema)
				str.Append(OUTERAPPLY)
				str.Append("(")

				str.Append([SELECT])
				str.Append("TOP 1 ")
				str.Append(sch.AccountStatusManagement.Fn(AccountStatusManagement.Fields.Status, True))

				str.Append(FROM)
				str.Append(sch.AccountStatusManagement.TableName)

				str.Append(WHERE)
				' Correlates the subquery with the current BillingAccount row by comparing the
				' account GUID with the status row's BillingAccountGUID.
				str.Append(SQLCompareFieldExpr(sch.BillingAccount.Fn(BillingAccount.Fields.GUID, True), sch.AccountStatusManagement.Fn(AccountStatusManagement.Fields.BillingAccountGUID, True), False))
				str.Append([AND])
				str.Append(sch.AccountStatusManagement.Fn(AccountStatusManagement.Fields.Date_Applied, True))
				str.Append(" IS NOT NULL")

				str.Append(ORDERBY)
				str.Append(sch.AccountStatusManagement.Fn(AccountStatusManagement.Fields.Date_Applied, True))
				str.Append(" DESC")

				str.Append(") AS ")
				str.Append(sch(sch.AccountStatusManagement))

			End Sub

			''' <summary>
			''' Sums only negative adjustment amounts, so TotalAdjustmentCredit is zero or below, or
			''' NULL when there is none. For example, adjustments of -20, 15 and -5 give -25.
			''' </summary>
			Private Sub CreateView_BillingAccountAdjustmentApply(str As System.Text.StringBuilder, sch As ViewSchema)
				str.Append(OUTERAPPLY)
				str.Append("(")

				str.Append([SELECT])
				str.Append("SUM(")
				str.Append(sch.BillingAccountAdjustment.Fn(BillingAccountAdjustment.Fields.Adjustment_Amount, True))
				str.Append(") AS ")
				str.Append(sch.Fields.TotalAdjustmentCredit)
				str.Append(FROM)
				str.Append(sch.BillingAccountAdjustment.TableName)

				str.Append(WHERE)
				str.Append(SQLCompareFieldExpr(sch.BillingAccount.Fn(BillingAccount.Fields.GUID, True), sch.BillingAccountAdjustment.Fn(BillingAccountAdjustment.Fields.BillingAccountGUID, True), False))

				str.Append([AND])
				str.Append(sch.BillingAccountAdjustment.Fn(BillingAccountAdjustment.Fields.Adjustment_Amount, True))
				str.Append(" < 0")

				str.Append(") AS ")
				str.Append(sch(sch.BillingAccountAdjustment))
			End Sub

			''' <summary>
			''' Sums every Net_Payment for the account as TotalPayment, which is NULL when there are
			''' no payments. There is no date condition, so all payments are weighed against each
			''' bill below.
			''' </summary>
			Private Sub CreateView_BillingAccountFundingApply(str As System.Text.StringBuilder, sch As ViewSchema)
				str.Append(OUTERAPPLY)
				str.Append("(")

				str.Append([SELECT])
				str.Append("SUM(")
				str.Append(sch.BillingAccountFunding.Fn(BillingAccountFunding.Fields.Net_Payment, True))
				str.Append(") AS ")
				str.Append(sch.Fields.TotalPayment)
				str.Append(FROM)
				str.Append(sch.BillingAccountFunding.TableName)

				str.Append(WHERE)
				str.Append(SQLCompareFieldExpr(sch.BillingAccount.Fn(BillingAccount.Fields.GUID, True), sch.BillingAccountFunding.Fn(BillingAccountFunding.Fields.BillingAccountGUID, True), False))


				str.Append(") AS ")
				str.Append(sch(sch.BillingAccountFunding))
			End Sub

			''' <summary>
			''' Returns the account's billed-history rows whose cumulative charges up to that bill
			''' still exceed credits plus payments. Each row carries its Due_Date, its day
			''' difference from now as DaysPastDue, and a ROW_NUMBER ordered by Bill_To_Date
			''' ascending. ROW_NUMBER is evaluated after WHERE, so row 1 is the oldest bill still
			''' uncovered.
			''' </summary>
			Private Sub CreateView_BilledHistoryApply(str As System.Text.StringBuilder, sch As ViewSchema)
				str.Append(OUTERAPPLY)
				str.Append("(")

				str.Append([SELECT])
				' All rows here share one account, so the partition holds them all, and ordering
				' by the GUID and then Bill_To_Date amounts to ordering by Bill_To_Date.
				str.Append("ROW_NUMBER() OVER (PARTITION BY ")
				str.Append(sch.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID))
				str.Append(ORDERBY)
				str.Append(sch.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID))
				str.Append(",")
				str.Append(sch.BilledHistory.Fn(BilledHistory.Fields.Bill_To_Date))
				str.Append(") AS ")
				str.Append(sch.Fields.BillRowNumber)

				str.Append(",")
				str.Append(sch.BilledHistory.Fn(BilledHistory.Fields.Due_Date))
				str.Append(",")
				' DAOSqlFunction writes into the same builder, so its expression lands exactly
				' between the Due_Date column and the AS alias appended next.
				Dim foo As New DAOSqlFunction(str)
				foo.DateDiffForNow(DateInterval.Day, sch.BilledHistory.Fn(BilledHistory.Fields.Due_Date))
				str.Append([AS])
				str.Append(sch.Fields.DaysPastDue)

				str.Append(FROM)

				str.Append(sch.BilledHistory.TableName)
				str.Append([AS])
				str.Append(sch.OuterBilledHistoryName)

				' The inner apply is placed after the outer alias and before WHERE because it
				' refers to that alias and produces PriorMonthsTotalCharges, which the WHERE
				' reads.
				CreateView_BilledHistoryApply_InnerApply(str, sch)

				str.Append(WHERE)
				str.Append(SQLCompareFieldExpr(sch.BillingAccount.Fn(BillingAccount.Fields.GUID, True), sch.OuterBilledHistoryName & "." & sch.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID), False))

				str.Append([AND])
				' Keeps a bill while cumulative charges plus the negative adjustment credit minus
				' payments stay above zero, reading each NULL as 0. For example, with bills of 100
				' and 100 and payments of 150, the first bill gives -50 and is dropped. The second
				' gives 50 and becomes row 1.
				str.Append("(")

				foo.IsNull(sch.Fields.PriorMonthsTotalCharges, CStr(0))

				str.Append("+")
				foo.IsNull(sch.Fields.TotalAdjustmentCredit, CStr(0))

				str.Append("-")
				foo.IsNull(sch(sch.BillingAccountFunding) & "." & sch.Fields.TotalPayment, CStr(0))

				str.Append(") > 0")

				str.Append(") AS ")
				str.Append(sch(sch.OuterBilledHistoryName))
			End Sub

			''' <summary>
			''' For the current outer bill, sums the charges of every bill of the same account with
			''' a Bill_To_Date on or before it, which makes the total cumulative. NULL charge
			''' columns count as 0.
			''' </summary>
			Private Sub CreateView_BilledHistoryApply_InnerApply(str As System.Text.StringBuilder, sch As ViewSchema)
				str.Append(OUTERAPPLY)
				str.Append("(")

				str.Append([SELECT])

				Dim foo As New DAOSqlFunction(str)

				str.Append("SUM(")
				foo.IsNull(sch.BilledHistory.Fn(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge), CStr(0))

				str.Append("+")
				foo.IsNull(sch.BilledHistory.Fn(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), CStr(0))

				str.Append("+")
				foo.IsNull(sch.BilledHistory.Fn(BilledHistory.Fields.Non_Mission_Funded_Call_Charge), CStr(0))

				str.Append("+")
				' Only positive adjustment charges add to the total. A negative or NULL
				' Adjustment_Charge falls to ELSE 0 because the comparison is not true.
				Dim field As String = sch.BilledHistory.Fn(BilledHistory.Fields.Adjustment_Charge)
				str.Append(" CASE WHEN ")
				str.Append(field)
				str.Append(" > 0 THEN ")
				str.Append(field)
				str.Append(" ELSE 0 END")

				str.Append(") AS ")
				str.Append(sch.Fields.PriorMonthsTotalCharges)

				str.Append(FROM)
				str.Append(sch.BilledHistory.TableName)
				str.Append([AS])
				str.Append(sch.InnerBilledHistoryName)

				str.Append(WHERE)
				' Both scans read the same BilledHistory table, so every column is qualified with
				' the inner or outer alias to keep the correlation unambiguous.
				Dim varFieldName As String = sch.BilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID)
				str.Append(sch.InnerBilledHistoryName)
				str.Append(".")
				str.Append(varFieldName)
				str.Append(EQUAL)
				str.Append(sch.OuterBilledHistoryName)
				str.Append(".")
				str.Append(varFieldName)
				str.Append([AND])
				str.Append(sch.InnerBilledHistoryName)
				str.Append(".")
				str.Append(sch.BilledHistory.Fn(BilledHistory.Fields.Bill_To_Date))
				str.Append(" <= ")
				str.Append(sch.OuterBilledHistoryName)
				str.Append(".")
				str.Append(sch.BilledHistory.Fn(BilledHistory.Fields.Bill_To_Date))

				str.Append(") AS ")
				str.Append(sch(sch.InnerBilledHistoryName))
			End Sub

			''' <summary>
			''' Keeps the oldest uncovered bill per account, plus accounts whose billed-history
			''' apply produced no row (BillRowNumber NULL). Fully covered accounts therefore remain
			''' with a NULL Due_Date.
			''' </summary>
			Private Sub CreateView_AddFinalWhereClause(str As System.Text.StringBuilder, sch As ViewSchema)
				str.Append(WHERE)
				str.Append(sch.Fields.BillRowNumber)
				str.Append(" = 1 ")			   'prior only See CAIRS 8096
				str.Append([OR])
				str.Append(sch.Fields.BillRowNumber)
				str.Append(" IS NULL")

			End Sub

			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "AccountDaysPastDue." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Takes GUID, Account_Number and Account_Type from BillingAccount's field definitions.
			''' Due_Date, Days_Past_Due and Status are built as new DBFields with an empty table
			''' name and a SQL expression. The unqualified Due_Date name resolves to the column
			''' returned by the billed-history apply.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim sch As New ViewSchema

				m_DbFields = New DBFieldCollection()

				m_DbFields.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.GUID), AccountDaysPastDue.Fields.GUID.ToString)
				m_DbFields.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), AccountDaysPastDue.Fields.Account_Number.ToString)
				m_DbFields.Add(New DBField(String.Empty, sch.BilledHistory.Fn(BilledHistory.Fields.Due_Date), AccountDaysPastDue.Fields.Due_Date.ToString, GetType(DateTime)))
				m_DbFields.Add(New DBField(String.Empty, GetFields_DaysPastDue(sch), AccountDaysPastDue.Fields.Days_Past_Due.ToString, GetType(Integer)))
				m_DbFields.Add(sch.BillingAccount.DBFieldItem(BillingAccount.Fields.Account_Type), AccountDaysPastDue.Fields.Account_Type.ToString)
				' Status comes from the latest-status apply, and SqlIsNull with "0" covers
				' accounts that have no applied status row.
				m_DbFields.Add(New DBField(String.Empty, SqlIsNull(sch.AccountStatusManagement.Fn(AccountStatusManagement.Fields.Status), "0"), AccountDaysPastDue.Fields.Status.ToString, GetType(Byte)))

				Return m_DbFields
			End Function

			''' <summary>
			''' Clamps DaysPastDue at zero. NULL, for an account with no uncovered bill, gives 0,
			''' -10 gives 0, and 12 stays 12.
			''' </summary>
			Private Function GetFields_DaysPastDue(sch As ViewSchema) As String
				Return "CASE WHEN " & sch.Fields.DaysPastDue & " IS NULL THEN 0 WHEN " & sch.Fields.DaysPastDue & " < 0 THEN 0 ELSE " & sch.Fields.DaysPastDue & " END"
			End Function

			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Built once per instance on first use, then shared by ViewFieldItem and the
					' query text.
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
		End Class



		Partial Public Class AccountOverdueBalance
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim result As New MetaSchemaProperties

				result.ActionClass.Add("BillingAccount")
				result.ActionClass.Add("BilledAssignmentAccount")

				Return result
			End Function

			''' <summary>
			''' Passes Days_Past_Due to CreateSelectClause as an override, then appends its own
			''' expression for that column under the field's in-view name. Balance data can
			''' therefore zero the value inherited from AccountDaysPastDue.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim vsch_AccountDaysPastDue As New AccountDaysPastDue
					Dim vsch_AcctLastBillProcessed As New AcctLastBillProcessed
					Dim vsch_AcctBalanceAndPendingPayment As New AcctBalanceAndPendingPayment

					Dim varDaysPastDueField As DBField = ViewFieldItem(AccountDaysPastDue.Fields.Days_Past_Due)

					Dim selectColOverride As New DBFieldCollection
					selectColOverride.Add(varDaysPastDueField)

					Dim SQL As New StringBuilder(1024)

					SQL.Append(CreateSelectClause(ViewFields, databaseType, selectColOverride))
					SQL.Append(",")

					' When the balance is NULL, meaning no matching row came through the left
					' joins, the value from AccountDaysPastDue is kept. A balance of zero or less
					' forces 0, and any other balance keeps the value. For example, 30 days with a
					' balance of -10 gives 0, and with a balance of 40 gives 30.
					SQL.Append("CASE WHEN ")
					SQL.Append(vsch_AcctBalanceAndPendingPayment.Fn(AcctBalanceAndPendingPayment.Fields.Balance_After_Pending_Payments))
					SQL.Append(" IS NULL THEN ")
					SQL.Append(vsch_AccountDaysPastDue.Fn(AccountDaysPastDue.Fields.Days_Past_Due))
					SQL.Append(" WHEN ")
					SQL.Append(vsch_AcctBalanceAndPendingPayment.Fn(AcctBalanceAndPendingPayment.Fields.Balance_After_Pending_Payments))
					SQL.Append(" <= 0 THEN 0 ELSE ")
					SQL.Append(vsch_AccountDaysPastDue.Fn(AccountDaysPastDue.Fields.Days_Past_Due))
					SQL.Append(" END AS ")
					SQL.Append(varDaysPastDueField.NameInView)

					SQL.Append(FROM)

					' Both joins are LEFT OUTER, so every AccountDaysPastDue row survives. The
					' second join is keyed on AcctLastBillProcessed's BilledHistoryGUID, so it
					' must follow the first, which brings that view in on the account GUID.
					SQL.Append(
					ADOMod.SQLLeftOuterJoin(
					vsch_AccountDaysPastDue.ViewName, vsch_AccountDaysPastDue.Fn(AccountDaysPastDue.Fields.GUID),
					vsch_AcctLastBillProcessed.ViewName, vsch_AcctLastBillProcessed.Fn(AcctLastBillProcessed.Fields.BillingAccountGUID), True
					)
					)
					SQL.Append(
					ADOMod.SQLLeftOuterJoin(
					vsch_AcctLastBillProcessed.ViewName, vsch_AcctLastBillProcessed.Fn(AcctLastBillProcessed.Fields.BilledHistoryGUID),
					vsch_AcctBalanceAndPendingPayment.ViewName, vsch_AcctBalanceAndPendingPayment.Fn(AcctBalanceAndPendingPayment.Fields.BilledHistoryGUID), False
					)
					)


					Return SQL.ToString
				End Get
			End Property

			Public ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			''' <summary>
			''' Column names for the extra balance columns, optionally qualified with
			''' AccountOverdueBalance.
			''' </summary>
			Public ReadOnly Property FnAdditional(whichfield As AdditionalFields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "AccountOverdueBalance." & whichfield.ToString
					Else
						Return whichfield.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Takes AccountDaysPastDue.Fields because this view's base columns come from that
			''' view's collection, but it qualifies them with this view's own name.
			''' </summary>
			Public ReadOnly Property Fn(whichField As AccountDaysPastDue.Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "AccountOverdueBalance." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Repoints every field of the three source views at its own view column. It then
			''' starts this view's collection from AccountDaysPastDue's ViewFields and appends
			''' balance columns and the last billed-history GUID under AdditionalFields names.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim vsch_AccountDaysPastDue As New AccountDaysPastDue
				Dim vsch_AcctLastBillProcessed As New AcctLastBillProcessed
				Dim vsch_AcctBalanceAndPendingPayment As New AcctBalanceAndPendingPayment

				For Each i In vsch_AccountDaysPastDue.ViewFields
					i.PermName = i.NameInView
					i.TableName = vsch_AccountDaysPastDue.ViewName
				Next
				For Each i In vsch_AcctLastBillProcessed.ViewFields
					i.PermName = i.NameInView
					i.TableName = vsch_AcctLastBillProcessed.ViewName
				Next

				For Each i In vsch_AcctBalanceAndPendingPayment.ViewFields
					i.PermName = i.NameInView
					i.TableName = vsch_AcctBalanceAndPendingPayment.ViewName
				Next

				' This is the local AccountDaysPastDue instance's own collection, so the Adds
				' below extend that same object, which then becomes m_DbFields.
				m_DbFields = vsch_AccountDaysPastDue.ViewFields

				m_DbFields.Add(vsch_AcctBalanceAndPendingPayment.ViewFieldItem(AcctBalanceAndPendingPayment.Fields.Statement_Balance),
									   AdditionalFields.Statement_Balance.ToString)

				m_DbFields.Add(vsch_AcctBalanceAndPendingPayment.ViewFieldItem(AcctBalanceAndPendingPayment.Fields.Total_Pending_Payment_Amount),
								AdditionalFields.Total_Pending_Payment_Amount.ToString)

				m_DbFields.Add(vsch_AcctBalanceAndPendingPayment.ViewFieldItem(AcctBalanceAndPendingPayment.Fields.Amount_Past_Due),
								AdditionalFields.Amount_Past_Due.ToString)

				m_DbFields.Add(vsch_AcctBalanceAndPendingPayment.ViewFieldItem(AcctBalanceAndPendingPayment.Fields.Balance_After_Pending_Payments),
								AdditionalFields.Balance_After_Pending_Payments.ToString)

				m_DbFields.Add(vsch_AcctLastBillProcessed.ViewFieldItem(AcctLastBillProcessed.Fields.BilledHistoryGUID),
					AdditionalFields.BilledHistoryGUID.ToString)

				Return m_DbFields
			End Function

			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Property ViewFieldItem(whichField As AccountDaysPastDue.Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			''' <summary>
			''' Names for columns appended beyond AccountDaysPastDue's. GetFields adds the first
			''' five. Each name serves as the lookup key for AdditionalViewFieldItem and as the
			''' column name returned by FnAdditional.
			''' </summary>
			Public Enum AdditionalFields
			    Statement_Balance
			    Total_Pending_Payment_Amount
			    Amount_Past_Due
			    Balance_After_Pending_Payments
			    BilledHistoryGUID
			    OverdueBalance
			    PendingPayment
			    Account_Balance
			End Enum
		End Class


		Partial Public Class AccountBalanceWithStanding
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			''' <summary>
			''' Returns new metadata on each call, naming BillingAccount and BilledAssignmentAccount
			''' as action classes.
			''' </summary>
			Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim result As New MetaSchemaProperties

				result.ActionClass.Add("BillingAccount")
				result.ActionClass.Add("BilledAssignmentAccount")

				Return result
			End Function

			''' <summary>
			''' Selects the generic columns with Account_Standing and Days_In_Paycheckage
			''' overridden, then appends a CASE for each, reading billing accounts left-joined to
			''' three views.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim vsch As New QuerySchema
					Dim SQL As New StringBuilder(1024)
					' Both override fields come from this class's collection, and their NameInView
					' supplies the aliases used for the CASE results.
					Dim varAccountStandingField As DBField = AdditionalViewFieldItem(AccountBalanceWithStanding.AdditionalFields.Account_Standing)
					Dim varDayInPaychkgField As DBField = AdditionalViewFieldItem(AccountBalanceWithStanding.AdditionalFields.Days_In_Paycheckage)
					Dim InnerOverrideCol As New DBFieldCollection
					InnerOverrideCol.Add(varAccountStandingField)
					InnerOverrideCol.Add(varDayInPaychkgField)
					SQL.Append(CreateSelectClause(ViewFields, databaseType, InnerOverrideCol))

					SQL.Append(",")
					' Evaluates the standing code in order. In_Paycheckage = 1 gives 2 regardless
					' of action. Otherwise a NULL action, action 5 or action 0 gives 0, action 6
					' gives 3, and any other action gives 1. For example, In_Paycheckage 0 with
					' action 6 yields 3, and with action 4 yields 1.
					SQL.Append("CASE WHEN ")
					SQL.Append(vsch.Garnish.Fn(AccountCurrentOrPaycheckage.Fields.In_Paycheckage))
					SQL.Append(" = 1 THEN ")
					SQL.Append(CByte(2))
					SQL.Append(" WHEN ")
					SQL.Append(vsch.AccountLastOverdueActionDetail.Fn(AccountLastOverdueActionDetail.Fields.Action))
					SQL.Append(" IS NULL THEN ")
					SQL.Append(CByte(0))
					SQL.Append(" WHEN ")
					SQL.Append(vsch.AccountLastOverdueActionDetail.Fn(AccountLastOverdueActionDetail.Fields.Action))
					SQL.Append(EQUAL)
					SQL.Append(CByte(5))
					SQL.Append(" THEN ")
					SQL.Append(CByte(0))
					SQL.Append(" WHEN ")
					SQL.Append(vsch.AccountLastOverdueActionDetail.Fn(AccountLastOverdueActionDetail.Fields.Action))
					SQL.Append(EQUAL)
					SQL.Append(CByte(0))
					SQL.Append(" THEN ")
					SQL.Append(CByte(0))
					SQL.Append(" WHEN ")
					SQL.Append(vsch.AccountLastOverdueActionDetail.Fn(AccountLastOverdueActionDetail.Fields.Action))
					SQL.Append(EQUAL)
					SQL.Append(CByte(6))
					SQL.Append(" THEN ")
					SQL.Append(CByte(3))
					SQL.Append(" ELSE ")
					SQL.Append(CByte(1))
					SQL.Append(" END AS ")
					SQL.Append(varAccountStandingField.NameInView)


					' Counts days only when In_Paycheckage is 1 and the action date is earlier
					' than GETDATE(), casting the difference to INT, so an action from exactly
					' three days ago gives 3. A NULL flag or date from the left join gives 0.
					Dim varActionDateField As String = vsch.Garnish.Fn(AccountCurrentOrPaycheckage.Fields.Action_Date, True)

					SQL.Append(",")
					SQL.Append("CASE WHEN ")
					SQL.Append(vsch.Garnish.Fn(AccountCurrentOrPaycheckage.Fields.In_Paycheckage))
					SQL.Append(" = 1 AND ")
					SQL.Append(varActionDateField)
					SQL.Append(" < GETDATE() THEN ")
					SQL.Append("CAST(GETDATE() - ")
					SQL.Append(varActionDateField)
					SQL.Append(" AS INT)")
					SQL.Append(" ELSE 0 END AS ")
					SQL.Append(varDayInPaychkgField.NameInView)

					SQL.Append(FROM)

					' Keys all three joins on the BillingAccount GUID and uses LEFT OUTER joins,
					' so every billing account appears. Accounts missing from a joined view get
					' NULLs, which the CASE expressions above map to a default.
					SQL.Append(
					ADOMod.SQLLeftOuterJoin(
					vsch.BillingAccount.TableName, vsch.BillingAccount.Fn(BillingAccount.Fields.GUID),
					vsch.AccountLastOverdueActionDetail.ViewName, vsch.AccountLastOverdueActionDetail.Fn(AccountLastOverdueActionDetail.Fields.GUID),
					True
					)
					)
					SQL.Append(
					ADOMod.SQLLeftOuterJoin(
					vsch.BillingAccount.TableName, vsch.BillingAccount.Fn(BillingAccount.Fields.GUID),
					vsch.AccountOverdueBalance.ViewName, vsch.AccountOverdueBalance.Fn(AccountDaysPastDue.Fields.GUID),
					False
					)
					)
					SQL.Append(
					ADOMod.SQLLeftOuterJoin(
					vsch.BillingAccount.TableName, vsch.BillingAccount.Fn(BillingAccount.Fields.GUID),
					vsch.Garnish.ViewName, vsch.Garnish.Fn(AccountCurrentOrPaycheckage.Fields.GUID),
					False
					)
					)

					Return SQL.ToString
				End Get
			End Property

			''' <summary>
			''' Looks up an additional column by its enum name, building the collection first if
			''' needed.
			''' </summary>
			Public ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			''' <summary>
			''' Additional column names, optionally qualified with AccountBalanceWithStanding.
			''' </summary>
			Public ReadOnly Property FnAdditional(whichfield As AdditionalFields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "AccountBalanceWithStanding." & whichfield.ToString
					Else
						Return whichfield.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Uses AccountDaysPastDue's field names but qualifies them with this view's name.
			''' </summary>
			Public ReadOnly Property Fn(whichField As AccountDaysPastDue.Fields, Optional includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "AccountBalanceWithStanding." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

		End Class

	End Class

End Namespace
