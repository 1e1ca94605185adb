' Describes three SQL views for dynamic billing as field lists plus generated SELECT text. Invoice
' discrepancies come from a two-join query over discrepancy, invoice and vendor tables.
' Funded-program summaries join each funded program to its account associations and attach two
' CROSS APPLY subqueries over aggregate rows: per-account totals filtered by billing action type,
' and funded-program grand totals filtered by billing run. The outer select reads the subquery
' columns by alias, so column aliases in the outer list and the subquery lists must stay
' identical. FB60 and FV50 subclasses differ only in the action-type predicate they append.
Imports System.Text
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema

	Partial Public Class View

		Partial Public Class DynamicBillingInvoiceDiscrepancies
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			''' <summary>
			''' Builds the outer select list from three schema aliases: invoice, vendor and
			''' discrepancy.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim Schema = New ViewSchema()

				'Vendor Invoice Completion Portion
				Dim fieldList As DBFieldCollection = New DBFieldCollection

				' Each second argument is the column alias, which is the enum member's name;
				' ViewFieldItem later looks fields up by that same string.
				fieldList.Add(Schema.Invoice(VendorInvoice.Fields.GUID), Fields.GUID.ToString)
				fieldList.Add(Schema.Vendor(Vendor.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
				fieldList.Add(Schema.Invoice(VendorInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
				fieldList.Add(Schema.Invoice(VendorInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString)
				fieldList.Add(Schema.Invoice(VendorInvoice.Fields.Payment_Due_Date), Fields.Payment_Due_Date.ToString)
				fieldList.Add(Schema.Invoice(VendorInvoice.Fields.Customer_Number), Fields.Customer_Number.ToString)
				fieldList.Add(Schema.Invoice(VendorInvoice.Fields.Total_Invoice_Amount), Fields.Total_Invoice_Amount.ToString)
				' The transfer amounts come from the discrepancy row rather than the invoice, so
				' they resolve only through the discrepancy-to-invoice join built in
				' CreateViewSelectQueryText.
				fieldList.Add(Schema.Discrepancy(BillingPeriodInvoice.Fields.Discrepancy_Transfer_Amount), Fields.Discrepancy_Transfer_Amount.ToString)
				fieldList.Add(Schema.Invoice(VendorInvoice.Fields.Foreign_Currency_Total_Invoice_Amount), Fields.Foreign_Currency_Total_Invoice_Amount.ToString)
				fieldList.Add(Schema.Discrepancy(BillingPeriodInvoice.Fields.Foreign_Currency_Discrepancy_Transfer_Amount), Fields.Foreign_Currency_Discrepancy_Transfer_Amount.ToString)
				'Other
				fieldList.Add(Schema.Discrepancy(BillingPeriodInvoice.Fields.BillingRunGUID), Fields.BillingRunGUID.ToString)
				fieldList.Add(Schema.Invoice(VendorInvoice.Fields.VendorGUID), Fields.VendorGUID.ToString)

				Return fieldList
			End Function

			''' <summary>
			''' Produces SELECT &lt;ViewFields&gt; FROM discrepancy INNER JOIN invoice ON
			''' discrepancy.GUID = invoice.GUID INNER JOIN vendor ON invoice.VendorGUID =
			''' vendor.GUID.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					'Select Fields from the view in standard sort order
					Dim strViewInfo As StringBuilder = New StringBuilder(1024)
					strViewInfo.Append(View.CreateSelectClause(ViewFields, databaseType))

					strViewInfo.Append(View.FROM)
					Dim sch As ViewSchema = New ViewSchema()

					Dim jn As DAOSqlJoin = New DAOSqlJoin(strViewInfo)

					' The discrepancy and invoice rows are matched on their own GUIDs, so an
					' invoice appears only if a discrepancy row shares its GUID; the trailing True
					' here and False on the next join are passed straight to DAOSqlJoin.
					jn.AddInnerJoin(sch.Discrepancy.TableName, sch.Discrepancy.Fn(BillingPeriodInvoice.Fields.GUID), sch.Invoice.TableName, sch.Invoice.Fn(VendorInvoice.Fields.GUID), True)
					' This join hangs off the invoice table added by the previous join, so the two
					' calls must stay in this order.
					jn.AddInnerJoin(sch.Invoice.TableName, sch.Invoice.Fn(VendorInvoice.Fields.VendorGUID), sch.Vendor.TableName, sch.Vendor.Fn(Vendor.Fields.GUID), False)


					Return strViewInfo.ToString
				End Get
			End Property

			''' <summary>
			''' With includeViewName the prefix is the fixed text
			''' "DynamicBillingInvoiceDiscrepancies", not the ViewName property, so the qualified
			''' name does not follow ViewName if that changes.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As View.DynamicBillingInvoiceDiscrepancies.Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return "DynamicBillingInvoiceDiscrepancies" & "." & whichField.ToString
					End If
					Return whichField.ToString
				End Get
			End Property


			''' <summary>
			''' Builds the field collection on first use and caches it in m_DbFields; later calls
			''' return the same collection.
			''' </summary>
			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If

					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Reading ViewFields already fills m_DbFields, so the assignment only forces the lazy
			''' build; an enum value with no matching alias fails in the collection lookup.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(ByVal whichField As View.DynamicBillingInvoiceDiscrepancies.Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = Me.ViewFields
					End If

					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

		End Class


		Partial Public MustInherit Class FundedProgramDynamicBillingSummaryBase
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			''' <summary>
			''' Registers "BillingAccount" as the action class in the metadata for every summary
			''' subclass.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim metaProperties = New Meta.DBSchema.MetaSchemaProperties()

				metaProperties.ActionClass.Add("BillingAccount")

				Return metaProperties
			End Function

			''' <summary>
			''' The outer select list reads almost everything from the two CROSS APPLY aliases:
			''' mc_CrossTotal for per-account values and mc_CrossGrandTotal for funded-program
			''' values. Funding attributes come straight from the association table.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim Schema = New ViewSchema()
				Dim fieldList As DBFieldCollection = New DBFieldCollection

				' The view's GUID is the funded program GUID that the grand-total subquery selects
				' as MAX(BillingFundedProgramGUID).
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossGrandTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.GUID.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.GUID.ToString, GetType(Guid)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.BillingRunGUID.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.BillingRunGUID.ToString, GetType(Guid)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.Vendor_Name.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.Vendor_Name.ToString, GetType(String)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.Invoice_Number.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.Invoice_Number.ToString, GetType(String)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.Exchange_Rate_Type.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.Exchange_Rate_Type.ToString, GetType(String)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.Billing_Currency.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.Billing_Currency.ToString, GetType(String)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.Exchange_Rate.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.Exchange_Rate.ToString, GetType(Decimal)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.Account_Number.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.Account_Number.ToString, GetType(String)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.BillingAccountGUID.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.BillingAccountGUID.ToString, GetType(Guid)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.FundedAccountAssocGUID.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.FundedAccountAssocGUID.ToString, GetType(Guid)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.Pending_Account_Charges.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.Pending_Account_Charges.ToString, GetType(Decimal)))
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.Pending_Account_Foreign_Currency_Charges.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.Pending_Account_Foreign_Currency_Charges.ToString, GetType(Decimal)))
				' These association columns need no aggregation because each outer row already
				' represents one association joined to its funded program.
				fieldList.Add(Schema.Assoc(BillingFundedProgramAccountAssoc.Fields.Funds_Center), View.FundedProgramDynamicBillingSummaryBase.Fields.Funds_Center.ToString)
				fieldList.Add(Schema.Assoc(BillingFundedProgramAccountAssoc.Fields.Fund), View.FundedProgramDynamicBillingSummaryBase.Fields.Fund.ToString)
				fieldList.Add(Schema.Assoc(BillingFundedProgramAccountAssoc.Fields.Functional_Area), View.FundedProgramDynamicBillingSummaryBase.Fields.Functional_Area.ToString)
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossGrandTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.Funded_Program.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.Funded_Program.ToString, GetType(String)))
				fieldList.Add(Schema.Assoc(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information), View.FundedProgramDynamicBillingSummaryBase.Fields.Additional_Fund_Information.ToString)
				fieldList.Add(Schema.Assoc(BillingFundedProgramAccountAssoc.Fields.Available_Allotment), View.FundedProgramDynamicBillingSummaryBase.Fields.Available_Allotment.ToString)
				fieldList.Add(New Unique.Utilities.DBField(mc_CrossGrandTotal, View.FundedProgramDynamicBillingSummaryBase.Fields.Pending_Funded_Program_Charges.ToString, View.FundedProgramDynamicBillingSummaryBase.Fields.Pending_Funded_Program_Charges.ToString, GetType(Decimal)))
				' An empty table name plus a raw SQL expression makes this a computed column; for
				' an allotment of 1000 and pending program charges of 250, Remaining_Balance is
				' 750.
				fieldList.Add(New Unique.Utilities.DBField(String.Empty, CreateRemainingBalanceCalculation(Schema), View.FundedProgramDynamicBillingSummaryBase.Fields.Remaining_Balance.ToString, GetType(Decimal)))

				Return fieldList
			End Function

			''' <summary>
			''' Pending_Funded_Program_Charges is left unqualified; of the two subqueries, only the
			''' grand-total one selects a column by that name.
			''' </summary>
			Private Function CreateRemainingBalanceCalculation(sch As ViewSchema) As String
				Return "(" & sch.Assoc.Fn(BillingFundedProgramAccountAssoc.Fields.Available_Allotment, True) & " - " & View.FundedProgramDynamicBillingSummaryBase.Fields.Pending_Funded_Program_Charges.ToString & ")"
			End Function

			''' <summary>
			''' Produces SELECT &lt;ViewFields&gt; FROM funded program INNER JOIN association ON
			''' program.GUID = association.FundedProgramGUID, followed by the per-account apply and
			''' then the grand-total apply.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim str As StringBuilder = New StringBuilder(1024)
					str.Append(View.CreateSelectClause(Me.ViewFields, databaseType))
					str.Append(View.FROM)
					Dim sch As View.FundedProgramDynamicBillingSummaryBase.ViewSchema = New View.FundedProgramDynamicBillingSummaryBase.ViewSchema()
					Dim join As DAOSqlJoin = New DAOSqlJoin(str)
					join.AddInnerJoin(sch.FundedProgram.TableName, sch.FundedProgram.Fn(BillingFundedProgram.Fields.GUID), sch.Assoc.TableName, sch.Assoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID), True)
					' The grand-total subquery refers to TOTALS.BillingRunGUID. A CROSS APPLY can
					' only see sources earlier in the FROM clause, and the per-account apply
					' appended here is the one that selects BillingRunGUID, so these two calls
					' must keep their order.
					AddCrossApply(str, sch, join, databaseType, False)
					AddCrossApply(str, sch, join, databaseType, True)

					Return str.ToString
				End Get
			End Property

			''' <summary>
			''' Appends CROSS APPLY (SELECT ... FROM aggregate WHERE ... GROUP BY ...) AS alias.
			''' Both variants tie aggregate rows to the current association GUID. The per-account
			''' variant also adds the subclass's action-type predicate. The grand-total variant
			''' instead matches the billing run of the earlier TOTALS source.
			''' </summary>
			Private Sub AddCrossApply(ByVal str As StringBuilder, sch As View.FundedProgramDynamicBillingSummaryBase.ViewSchema, join As DAOSqlJoin, databaseType As DBField.EnumDBType, isGrandFundedProgramTotal As Boolean)
				str.Append(CROSSAPPLY)
				str.Append("(")

				' The same collection feeds both the select list and the GROUP BY, so the
				' subquery's aliases and grouping stay consistent.
				Dim coll As DBFieldCollection = GetCrossSelectFields(sch, isGrandFundedProgramTotal)
				str.Append(View.CreateSelectClause(coll, databaseType))
				str.Append(FROM)
				str.Append(sch.SubTotal.TableName)
				str.Append(WHERE)

				Dim crossApplyTable As String
				' Both branches start with the same association match; they differ only in the
				' per-account branch's action-type filter and in the billing-run condition added
				' below.
				If isGrandFundedProgramTotal Then
					str.Append(ADOMod.SQLCompareFieldExpr(sch.Assoc.Fn(BillingFundedProgramAccountAssoc.Fields.GUID, True), sch.SubTotal.Fn(BillingPeriodAggregate.Fields.FundedAccountAssocGUID, True)))
				Else
					str.Append(ADOMod.SQLCompareFieldExpr(sch.Assoc.Fn(BillingFundedProgramAccountAssoc.Fields.GUID, True), sch.SubTotal.Fn(BillingPeriodAggregate.Fields.FundedAccountAssocGUID, True)))
					str.Append([AND])
					Dim fnBillActionType As String = sch.SubTotal.Fn(BillingPeriodAggregate.Fields.Billing_Action_Type, True)
					' The subclass appends its text right after AND, so it must supply a complete
					' boolean predicate on the given column.
					AddCrossApply_SearchBillingActionType(fnBillActionType, str)
				End If

				If isGrandFundedProgramTotal Then
					str.Append([AND])
					' For grand totals, only aggregate rows from the same billing run as the
					' per-account result are summed.
					str.Append(ADOMod.SQLCompareFieldExpr($"TOTALS.{View.FundedProgramDynamicBillingSummaryBase.Fields.BillingRunGUID.ToString}", sch.SubTotal.Fn(BillingPeriodAggregate.Fields.BillingRunGUID, True)))
					crossApplyTable = mc_CrossGrandTotal
				Else
					crossApplyTable = mc_CrossTotal
				End If

				str.Append(View.CreateGroupByClause(coll, databaseType))

				' The alias must equal the table name used for this subquery's columns in
				' GetFields, or the outer select cannot resolve them.
				str.Append($") AS {crossApplyTable} ")
			End Sub

			''' <summary>
			''' Each concrete view supplies its own filter on the aggregate table's
			''' Billing_Action_Type column, qualified with the table name.
			''' </summary>
			Protected MustOverride Sub AddCrossApply_SearchBillingActionType(ByVal fnBillActionType As String, ByVal str As StringBuilder)

			''' <summary>
			''' The aliases produced here are the column names the outer select reads through
			''' mc_CrossTotal or mc_CrossGrandTotal.
			''' </summary>
			Private Function GetCrossSelectFields(sch As ViewSchema, isGrandFundedProgramTotal As Boolean) As DBFieldCollection
				Dim coll As DBFieldCollection = New DBFieldCollection

				If isGrandFundedProgramTotal Then
					' Grand totals collapse to one row: MAX picks the program GUID and name, and
					' SUM adds Total_Amount into Pending_Funded_Program_Charges.
					coll.Add(New Unique.Utilities.DBField(sch.SubTotal.TableName, sch.SubTotal.Fn(BillingPeriodAggregate.Fields.BillingFundedProgramGUID), View.FundedProgramDynamicBillingSummaryBase.Fields.GUID.ToString, GetType(Guid), Nothing, DBField.SqlAggregateType.Max))
					coll.Add(New Unique.Utilities.DBField(sch.SubTotal.TableName, sch.SubTotal.Fn(BillingPeriodAggregate.Fields.Funded_Program), View.FundedProgramDynamicBillingSummaryBase.Fields.Funded_Program.ToString, GetType(String), Nothing, DBField.SqlAggregateType.Max))
					coll.Add(New Unique.Utilities.DBField(sch.SubTotal.TableName, sch.SubTotal.Fn(BillingPeriodAggregate.Fields.Total_Amount), View.FundedProgramDynamicBillingSummaryBase.Fields.Pending_Funded_Program_Charges.ToString, GetType(Decimal), Nothing, DBField.SqlAggregateType.Sum))
				Else
					' Amounts are summed, so aggregate rows of 100 and 40 give
					' Pending_Account_Charges of 140. Descriptive columns below use MAX to
					' collapse to one value, which is the greatest one if the rows disagree.
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Total_Amount), View.FundedProgramDynamicBillingSummaryBase.Fields.Pending_Account_Charges.ToString, DBField.SqlAggregateType.Sum)
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Foreign_Currency_Total_Amount), View.FundedProgramDynamicBillingSummaryBase.Fields.Pending_Account_Foreign_Currency_Charges.ToString, DBField.SqlAggregateType.Sum)
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Vendor_Name), View.FundedProgramDynamicBillingSummaryBase.Fields.Vendor_Name.ToString, DBField.SqlAggregateType.Max)
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Invoice_Number), View.FundedProgramDynamicBillingSummaryBase.Fields.Invoice_Number.ToString, DBField.SqlAggregateType.Max)
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Exchange_Rate_Type), View.FundedProgramDynamicBillingSummaryBase.Fields.Exchange_Rate_Type.ToString, DBField.SqlAggregateType.Max)
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Billing_Currency), View.FundedProgramDynamicBillingSummaryBase.Fields.Billing_Currency.ToString, DBField.SqlAggregateType.Max)
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Exchange_Rate), View.FundedProgramDynamicBillingSummaryBase.Fields.Exchange_Rate.ToString, DBField.SqlAggregateType.Max)
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.Account_Number), View.FundedProgramDynamicBillingSummaryBase.Fields.Account_Number.ToString, DBField.SqlAggregateType.Max)
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.BillingAccountGUID), View.FundedProgramDynamicBillingSummaryBase.Fields.BillingAccountGUID.ToString, DBField.SqlAggregateType.Max)
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.BillingRunGUID), View.FundedProgramDynamicBillingSummaryBase.Fields.BillingRunGUID.ToString, DBField.SqlAggregateType.Max)
					coll.Add(sch.SubTotal(BillingPeriodAggregate.Fields.FundedAccountAssocGUID), View.FundedProgramDynamicBillingSummaryBase.Fields.FundedAccountAssocGUID.ToString, DBField.SqlAggregateType.Max)
				End If

				Return coll

			End Function

			''' <summary>
			''' Unlike the discrepancy view, the qualifier comes from the overridable ViewName, so
			''' each subclass prefixes with its own view name.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As View.FundedProgramDynamicBillingSummaryBase.Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return ViewName & "." & whichField.ToString
					End If
					Return whichField.ToString
				End Get
			End Property


			''' <summary>
			''' Builds the field collection on first use and caches it in m_DbFields; later calls
			''' return the same collection.
			''' </summary>
			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If

					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Property ViewFieldItem(ByVal whichField As View.FundedProgramDynamicBillingSummaryBase.Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then
						m_DbFields = Me.ViewFields
					End If

					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			''' <summary>
			''' Each subclass returns its own shared view name, so FB60 and FV50 share all query
			''' logic yet are distinct views.
			''' </summary>
			Public MustOverride ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName

		End Class

		Partial Public Class FundedProgramDynamicBillingFB60
			Inherits View.FundedProgramDynamicBillingSummaryBase

			Public Overrides ReadOnly Property ViewName As String
				Get
					Return ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Restricts per-account totals to the action types the helper's FB60 search accepts.
			''' </summary>
			Protected Overrides Sub AddCrossApply_SearchBillingActionType(ByVal fnBillActionType As String, ByVal str As System.Text.StringBuilder)
				str.Append(Framework.Billing.Dynamic.Support.BillingActionTypeHelper.FB60ViewActionTypeSearch(fnBillActionType))
			End Sub


		End Class
		Partial Public Class FundedProgramDynamicBillingFV50
			Inherits View.FundedProgramDynamicBillingSummaryBase

			Public Overrides ReadOnly Property ViewName As String
				Get
					Return ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Restricts per-account totals to the action types the helper's FV50 search accepts.
			''' </summary>
			Protected Overrides Sub AddCrossApply_SearchBillingActionType(ByVal fnBillActionType As String, ByVal str As System.Text.StringBuilder)
				str.Append(Framework.Billing.Dynamic.Support.BillingActionTypeHelper.FV50ViewActionTypeSearch(fnBillActionType))
			End Sub


		End Class

		Partial Public Class DynamicBillingCallTransfer
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			''' <summary>
			''' Registers "BillingAccount" as the action class in this view's metadata, matching the
			''' funded-program summaries.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim metaProperties = New Meta.DBSchema.MetaSchemaProperties()

				metaProperties.ActionClass.Add("BillingAccount")

				Return metaProperties
			End Function


		End Class

	End Class

End Namespace
