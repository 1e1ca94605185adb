' Lists billing-account payment records: each row pairs an account's identity columns with one
' funding record's dates, amounts and check details. GetFields builds the twelve columns once into
' m_DbFields, which ViewFields and ViewFieldItem share. CreateViewSelectQueryText renders the
' select list from that collection and joins the account and funding tables on the account GUID.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Meta

Namespace Schema
	Partial Public Class View
		Partial Public Class BillingAccountPaymentStatus
			Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region "Private Variables"
			''' <summary>
			''' Cached column list. It is Nothing until first requested, and GetFields assigns it
			''' while building.
			''' </summary>
			Private m_DbFields As Unique.Utilities.DBFieldCollection
#End Region
#Region "Public Methods"

			''' <summary>
			''' Returns a new properties object on each call, naming the BillingAccount and
			''' BilledAssignmentAccount action classes.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim m_Meta As New Meta.DBSchema.MetaSchemaProperties
				m_Meta.ActionClass.Add("BillingAccount")
				m_Meta.ActionClass.Add("BilledAssignmentAccount")

				Return m_Meta
			End Function

#End Region
#Region "Properties"
			''' <summary>
			''' The inner join gives one row per funding record. Accounts with no funding rows do
			''' not appear. There is no grouping or filter.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					' Both objects supply only table and column names for the join.
					Dim adAccount As New BillingAccount
					Dim adFunding As New BillingAccountFunding

					Dim strSql As New Text.StringBuilder(1024)

					'   Fields
					strSql.Append(CreateSelectClause(ViewFields, databaseType))

					strSql.Append(FROM)
					' Matches the account's GUID column against the funding table's
					' BillingAccountGUID column.
					strSql.Append(SQLInnerJoin(adAccount.TableName, _
											   adAccount.Fn(BillingAccount.Fields.GUID), _
											   adFunding.TableName, _
											   adFunding.Fn(BillingAccountFunding.Fields.BillingAccountGUID), True))

					Return strSql.ToString
				End Get
			End Property
			''' <summary>
			''' Member names are the view's column names and the lookup keys of ViewFieldItem.
			''' </summary>
			Public Enum Fields
				''' <summary>
				''' GetFields registers no column under Unknown, so it is not a usable lookup key.
				''' </summary>
				[Unknown]
				[GUID]
				[Account_Number]
				[Account_Type]
				[FundingGUID]
				[Invoice_Number]
				[Received_Date]
				[Amount_Due]
				[Amount_Submitted]
				[Net_Payment]
				[Change_Given]
				[Check_Number]
				[Check_Status]
			End Enum

			''' <summary>
			''' Returns the bare column name only; this view offers no view-name prefix.
			''' </summary>
			Public ReadOnly Property Fn(ByVal whichField As Fields) As String
				Get
					Return whichField.ToString
				End Get
			End Property
			''' <summary>
			''' The first read builds the collection through GetFields. Later reads return that same
			''' object.
			''' </summary>
			Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()

					Return m_DbFields
				End Get
			End Property
			''' <summary>
			''' Each Add pairs a source column with its view name from Fields. No aggregate is
			''' passed, unlike AccountsWithLastBillDate, because this query has no grouping.
			''' </summary>
			Private Function GetFields() As Utilities.DBFieldCollection
				Dim adAccount As New BillingAccount
				Dim adFunding As New BillingAccountFunding

				m_DbFields = New Unique.Utilities.DBFieldCollection
				' These account columns repeat on every funding row of the same account.
				m_DbFields.Add(adAccount.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
				m_DbFields.Add(adAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
				m_DbFields.Add(adAccount.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString)
				' FundingGUID tells apart the several payment rows of one account.
				m_DbFields.Add(adFunding(BillingAccountFunding.Fields.GUID), Fields.FundingGUID.ToString)
				' The receipt number is exposed under the column name Invoice_Number.
				m_DbFields.Add(adFunding(BillingAccountFunding.Fields.Receipt_Number), Fields.Invoice_Number.ToString)
				' The remaining funding columns map one-to-one onto view names that match their
				' source Fields members.
				m_DbFields.Add(adFunding(BillingAccountFunding.Fields.Received_Date), Fields.Received_Date.ToString)
				m_DbFields.Add(adFunding(BillingAccountFunding.Fields.Amount_Due), Fields.Amount_Due.ToString)
				m_DbFields.Add(adFunding(BillingAccountFunding.Fields.Amount_Submitted), Fields.Amount_Submitted.ToString)
				m_DbFields.Add(adFunding(BillingAccountFunding.Fields.Net_Payment), Fields.Net_Payment.ToString)
				m_DbFields.Add(adFunding(BillingAccountFunding.Fields.Change_Given), Fields.Change_Given.ToString)
				m_DbFields.Add(adFunding(BillingAccountFunding.Fields.Check_Number), Fields.Check_Number.ToString)
				m_DbFields.Add(adFunding(BillingAccountFunding.Fields.Check_Status), Fields.Check_Status.ToString)

				Return m_DbFields
			End Function
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
				Get
					' Goes through ViewFields so that the first lookup builds the collection. The
					' key is the enum name: Fields.Net_Payment looks up "Net_Payment".
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property
			''' <summary>
			''' Instance form of ViewNameShared, serving both interface name members.
			''' </summary>
			Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

#End Region
		End Class
	End Class
End Namespace
