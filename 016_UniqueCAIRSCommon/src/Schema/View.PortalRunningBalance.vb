' Builds a per-bill balance view over BilledHistory. It covers the account, the bill end date,
' funded and non-funded charges and statement balances, previous balance, payment, adjustment and
' a total. Every field comes from BillingFieldHelper. The query is the select clause over the
' cached list followed by FROM and the billed history table, with no grouping or filter, so there
' is one row per billed-history row.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Partial Public Class PortalRunningBalance
		Implements IClsDatabaseView
		Implements IClsDataDefinition

		Public Sub New()
		End Sub

		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim properties As New Unique.Meta.DBSchema.MetaSchemaProperties()
			properties.ActionClass.Add("BillingAccount")
			properties.ActionClass.Add("Subscribers")
			Return properties
		End Function

		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim sb As New StringBuilder(1024)
				' ViewFields builds and caches the field list on first use.
				sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing))
				sb.Append(FROM)
				Dim tableBillHist As New BilledHistory()
				sb.Append(tableBillHist.TableName)

				Return sb.ToString()
			End Get
		End Property


		Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return String.Concat(ViewNameShared, ".", whichField.ToString())
				Else
					Return whichField.ToString()
				End If
			End Get
		End Property

		Private Function GetFields() As DBFieldCollection
			Dim billingHelper As New BillingFieldHelper()

			m_DbFields = New DBFieldCollection()

			m_DbFields.Add(
				billingHelper.SchHistory(BilledHistory.Fields.BillingAccountGUID),
				Fields.BillingAccountGUID.ToString())

			' The bill's Bill_To_Date is published under the name Effective_Date.
			m_DbFields.Add(
				billingHelper.SchHistory(BilledHistory.Fields.Bill_To_Date),
				Fields.Effective_Date.ToString())

			' Helpers called without an alias return a field that Add pairs with the alias.
			' Helpers that take the alias return a field ready to add on its own.
			m_DbFields.Add(
				billingHelper.CreateNonMissionChargeField(),
				Fields.Non_Mission_Funded_Charge.ToString())

			' The statement-balance helpers take the alias as an argument, unlike the charge
			' helpers beside them.
			m_DbFields.Add(
				billingHelper.CreateNonMissionFundedStatementBalanceField(Fields.Non_Mission_Funded_Statement_Balance.ToString()))

			m_DbFields.Add(
				billingHelper.CreateMissionChargeField(),
				Fields.Mission_Funded_Charge.ToString())
			m_DbFields.Add(
				billingHelper.CreateMissionFundedStatementBalanceField(Fields.Mission_Funded_Statement_Balance.ToString()))

			m_DbFields.Add(
				billingHelper.CreatePreviousStatementField(),
				Fields.Previous_Balance.ToString())

			' Payment and Adjustment_Charge go through the same CreateNotNullNumberField helper
			' used for the charge columns of the current-charges view. The Adjustment_Charge
			' column is published as Adjustment.
			m_DbFields.Add(billingHelper.CreateNotNullNumberField(BilledHistory.Fields.Payment, Fields.Payment.ToString()))
			m_DbFields.Add(billingHelper.CreateNotNullNumberField(BilledHistory.Fields.Adjustment_Charge, Fields.Adjustment.ToString()))

			' Total_Statement_Balance is built entirely by the helper from the alias it is given,
			' and it is the last field in the list.
			m_DbFields.Add(billingHelper.CreateTotalStatementBalanceField(Fields.Total_Statement_Balance.ToString()))

			Return m_DbFields

		End Function

		''' <summary>
		''' GetFields runs only while m_DbFields is Nothing; after that the same collection is
		''' returned.
		''' </summary>
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' The key is the member's name, which matches the alias GetFields used for that field.
		''' </summary>
		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then m_DbFields = ViewFields
				Return m_DbFields.Item(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

		Public Enum Fields
		    BillingAccountGUID
		    Effective_Date
		    Non_Mission_Funded_Charge
		    Non_Mission_Funded_Statement_Balance
		    Mission_Funded_Charge
		    Mission_Funded_Statement_Balance
		    Previous_Balance
		    Payment
		    Adjustment
		    Total_Statement_Balance
		    PortalAdjReimb
		    TotalStatementBalance
		    BILLING_ACCOUNT_GUID
		    BILLING_PERIOD
		    REIMBURSABLE_STATEMENT_BALANCE
		    SAC_CHARGE
		    SAC_STATEMENT_BALANCE
		    REIMBURSABLE_CHARGE
		    PAYMENT_D
		    REIMBURSABLE_PREVIOUS_BALANCE
		    RunnningTotal
		End Enum
	End Class
End Class
End Namespace
