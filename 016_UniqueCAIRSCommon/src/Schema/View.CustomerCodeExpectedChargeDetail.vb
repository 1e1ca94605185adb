' Describes several billing database views nested in the View class, each as column metadata plus
' the SELECT text used to create it. Each nested class builds its columns once in GetFields and
' caches them in m_DbFields through ViewFields. ViewFieldItem and View.CreateSelectClause read
' from that cache. CreateViewSelectQueryText builds the view's SQL in one of two ways: a
' hand-written String.Format template, or CreateSelectClause followed by DAOSqlJoin calls that
' append to the same StringBuilder. Fn returns each enum member's name, which is also the alias
' GetFields gives the column, so lookups, relationships and generated SQL all use the same
' strings.
Imports Unique.Utilities

Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class View


		Partial Public Class BillingPeriodCustomerCodeEmailStatus
			Implements IClsDatabaseView
			Implements Unique.Utilities.IClsDataDefinition

			''' <summary>
			''' Member names are used verbatim as column names and as keys into m_DbFields, so
			''' renaming a member renames the view column and changes every Fn and ViewFieldItem
			''' result for it.
			''' </summary>
			Public Enum Fields
				Customer_Code
				Activity_Date
				Log_Message
				BillingRunGUID
				BillingPeriodGUID
			End Enum
			''' <summary>
			''' Builds the field collection lazily on first access and returns the cached instance
			''' afterwards; both interface members resolve to this one cache.
			''' </summary>
			Public ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If (m_DbFields Is Nothing) Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Goes through ViewFields when the cache is empty, so a lookup before any other access
			''' still fills m_DbFields; the key is the enum member's name, which matches the alias
			''' the column was registered under.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					If (m_DbFields Is Nothing) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString())
				End Get
			End Property
			''' <summary>
			''' Returns the shared name, so every instance of this class reports the same view name.
			''' </summary>
			Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
			''' <summary>
			''' Returns the enum name, optionally prefixed with a fixed literal, e.g.
			''' Fn(Fields.Log_Message, True) gives
			''' "BillingPeriodCustomerCodeEmailStatus.Log_Message". The prefix is written out here
			''' and does not read ViewNameShared.
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If (includeViewName) Then
						Return "BillingPeriodCustomerCodeEmailStatus." & whichField.ToString()
					Else
						Return whichField.ToString()
					End If
				End Get
			End Property
		End Class

		Partial Public Class BillingRunInsufficientFundsDetails
			Implements IClsDatabaseView
			Implements Unique.Utilities.IClsDataDefinition
			''' <summary>
			''' Registers the billing account display class as the only action class for this view.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim metaInfo As New Meta.DBSchema.MetaSchemaProperties
				metaInfo.ActionClass.Add(CairsClassFactory.ClsFactoryDisplayClassName.BillingAccount.ToString())
				Return metaInfo
			End Function

			''' <summary>
			''' Maps each underlying table column, addressed through a new QuerySchema, to a view
			''' column aliased by the matching Fields member name; no column is aggregated.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim l_Schema As New BillingRunInsufficientFundsDetails.QuerySchema()
				Dim l_DbFields As New DBFieldCollection() From
			{
				{l_Schema.BillingPeriodRun(BillingPeriodRun.Fields.GUID), BillingRunInsufficientFundsDetails.Fields.GUID.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingRunInsufficientFunds(BillingRunInsufficientFunds.Fields.CustomerCodeGUID), BillingRunInsufficientFundsDetails.Fields.CustomerCodeGUID.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingCustomerCode(BillingCustomerCode.Fields.Customer_Code), BillingRunInsufficientFundsDetails.Fields.Customer_Code.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingRunInsufficientFunds(BillingRunInsufficientFunds.Fields.Insufficient_Funds), BillingRunInsufficientFundsDetails.Fields.Insufficient_Funds.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingPeriodRun(BillingPeriodRun.Fields.BillingPeriodGUID), BillingRunInsufficientFundsDetails.Fields.BillingPeriodGUID.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingPeriod(BillingPeriod.Fields.Billing_Start_Date), BillingRunInsufficientFundsDetails.Fields.Billing_Start_Date.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingPeriod(BillingPeriod.Fields.Billing_End_Date), BillingRunInsufficientFundsDetails.Fields.Billing_End_Date.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing}
				}
				Return l_DbFields
			End Function
			''' <summary>
			''' Builds the view SQL from a 34-placeholder template, so the argument list below must
			''' stay in exactly the placeholder order; one shifted argument silently puts a column
			''' or table in the wrong clause. The databaseType argument does not change the text.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim collSelectStatement As StringBuilder = New StringBuilder(2048)
					Dim l_Schema As New BillingRunInsufficientFundsDetails.QuerySchema()
					' Run1 and Run2 are two aliases of the billing period run table. The LEFT JOIN
					' pairs each Run1 with any Run2 in the same billing period that has a later
					' Commit_Date, and WHERE Run2.Commit_Date IS NULL keeps only Run1 rows with no
					' such later run. For example, with runs committed at times 10 and 20 in one
					' period, run 10 finds run 20 and is dropped, while run 20 finds nothing and
					' is kept. Runs tied on the latest Commit_Date are all kept.
					collSelectStatement.Append(String.Format("SELECT {0}.{1},
                        {2}, 
                        {3}, 
                        {4},
                        {5}.{6}, 
                        {7}, 
                        {8}
                        
                        FROM {9}  AS {10} INNER JOIN
                            {11} ON {12}.{13} 
                                = {14} INNER JOIN
                            {15} INNER JOIN
                            {16} ON {17} 
                                = {18} ON {19}.{20} 
                                = {21} LEFT OUTER JOIN
                            {22} AS {23} ON {24}.{25} 
                                = {26}.{27}
                            AND {28}.{29} < {30}.{31}
                        WHERE ({32}.{33} IS NULL)",
					Run1, l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.GUID), 'Fields
					l_Schema.BillingRunInsufficientFunds.Fn(BillingRunInsufficientFunds.Fields.CustomerCodeGUID, True),
					l_Schema.BillingCustomerCode.Fn(BillingCustomerCode.Fields.Customer_Code, True),
					l_Schema.BillingRunInsufficientFunds.Fn(BillingRunInsufficientFunds.Fields.Insufficient_Funds, True),
							Run1, l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.BillingPeriodGUID),
					l_Schema.BillingPeriod.Fn(BillingPeriod.Fields.Billing_Start_Date), l_Schema.BillingPeriod.Fn(BillingPeriod.Fields.Billing_End_Date), 'From
						l_Schema.BillingPeriodRun.TableName, Run1, l_Schema.BillingPeriod.TableName, Run1,
					l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.BillingPeriodGUID), l_Schema.BillingPeriod.Fn(BillingPeriod.Fields.GUID, True),
						l_Schema.BillingCustomerCode.TableName, l_Schema.BillingRunInsufficientFunds.TableName,
					l_Schema.BillingCustomerCode.Fn(BillingCustomerCode.Fields.GUID, True), l_Schema.BillingRunInsufficientFunds.Fn(BillingRunInsufficientFunds.Fields.CustomerCodeGUID, True),
					Run1, l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.GUID), l_Schema.BillingRunInsufficientFunds.Fn(BillingRunInsufficientFunds.Fields.BillingRunGUID, True),
					 l_Schema.BillingPeriodRun.TableName, Run2, Run1, l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.BillingPeriodGUID),
					Run2, l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.BillingPeriodGUID), Run1,
					 l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.Commit_Date), Run2, l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.Commit_Date),
					Run2, l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.Commit_Date)
					 ))

					' The nested form "customer code INNER JOIN insufficient funds ON ... ON
					' Run1.GUID = ..." joins those two tables first and then attaches the pair to
					' Run1 by billing run GUID.
					Return collSelectStatement.ToString()

				End Get
			End Property
			''' <summary>
			''' These names are the aliases written by GetFields; the hand-written SELECT above must
			''' produce columns in this set for ViewFieldItem lookups to match.
			''' </summary>
			Public Enum Fields
				GUID
				CustomerCodeGUID
				Customer_Code
				Insufficient_Funds
				BillingPeriodGUID
				Billing_Start_Date
				Billing_End_Date
			End Enum
			''' <summary>
			''' Same lazy cache as the other views; GetFields runs at most once per instance while
			''' m_DbFields stays set.
			''' </summary>
			Public ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If (m_DbFields Is Nothing) Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Indexes the cached collection by the member's name, so the result depends on
			''' GetFields having registered that exact alias.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					If (m_DbFields Is Nothing) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString())
				End Get
			End Property
			''' <summary>
			''' Reports the shared view name used by both interfaces.
			''' </summary>
			Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
			''' <summary>
			''' Qualified form prefixes the fixed literal "BillingRunInsufficientFundsDetails.",
			''' e.g. Fn(Fields.Insufficient_Funds, True) gives
			''' "BillingRunInsufficientFundsDetails.Insufficient_Funds".
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If (includeViewName) Then
						Return "BillingRunInsufficientFundsDetails." & whichField.ToString()
					Else
						Return whichField.ToString()
					End If
				End Get
			End Property
		End Class

		Partial Public Class BillingRunCustomerCodeEmailStatus
			Implements IClsDatabaseView
			Implements Unique.Utilities.IClsDataDefinition
			''' <summary>
			''' Lists two action classes, billing account and billing customer code, in that order.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim metaInfo As New Meta.DBSchema.MetaSchemaProperties
				metaInfo.ActionClass.Add(CairsClassFactory.ClsFactoryDisplayClassName.BillingAccount.ToString())
				metaInfo.ActionClass.Add(CairsClassFactory.ClsFactoryDisplayClassName.BillingCustomerCode.ToString())
				Return metaInfo
			End Function

			''' <summary>
			''' Takes the run GUID, activity date and log message from the email table and the
			''' customer code from the customer code table, each aliased by its Fields member name.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim l_Schema As New BillingRunCustomerCodeEmailStatus.QuerySchema()
				Dim l_DbFields As New DBFieldCollection() From
			{
					{l_Schema.BillingRunEmail(BillingRunEmail.Fields.BillingRunGUID), BillingRunCustomerCodeEmailStatus.Fields.BillingRunGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing},
					{l_Schema.BillingCustomerCode(BillingCustomerCode.Fields.Customer_Code), BillingRunCustomerCodeEmailStatus.Fields.Customer_Code.ToString, DBField.SqlAggregateType.None, Nothing, Nothing},
					{l_Schema.BillingRunEmail(BillingRunEmail.Fields.Activity_Date), BillingRunCustomerCodeEmailStatus.Fields.Activity_Date.ToString, DBField.SqlAggregateType.None, Nothing, Nothing},
					{l_Schema.BillingRunEmail(BillingRunEmail.Fields.Log_Message), BillingRunCustomerCodeEmailStatus.Fields.Log_Message.ToString, DBField.SqlAggregateType.None, Nothing, Nothing}
			}
				Return l_DbFields
			End Function

			''' <summary>
			''' Assembles the SQL from helpers: the select list from ViewFields, then the FROM
			''' keyword, then one join written into the same StringBuilder.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim selStatement As New StringBuilder(1024)
					Dim l_Schema As New BillingRunCustomerCodeEmailStatus.QuerySchema()

					' The select list is produced from the cached ViewFields, so the view's
					' columns are exactly those returned by GetFields.
					selStatement.Append(View.CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))

					selStatement.Append(View.FROM)

					' DAOSqlJoin appends directly to selStatement, so the join text follows FROM
					' without any further Append.
					Dim joiner As New DAOSqlJoin(selStatement)
					' Left outer join keeps every email row even when its CustomerCodeGUID has no
					' match, in which case Customer_Code is NULL. The True flag matches the one
					' passed only to the first join in CustomerCodeExpectedChargeDetail, whose
					' later joins pass False.
					joiner.AddLeftOuterJoin(l_Schema.BillingRunEmail.TableName, l_Schema.BillingRunEmail.Fn(BillingRunEmail.Fields.CustomerCodeGUID),
								   l_Schema.BillingCustomerCode.TableName, l_Schema.BillingCustomerCode.Fn(BillingCustomerCode.Fields.GUID), True, Nothing, False)

					Return selStatement.ToString()
				End Get
			End Property

			''' <summary>
			''' Each member is the alias of one column from GetFields, so all four resolve through
			''' ViewFieldItem.
			''' </summary>
			Public Enum Fields
				BillingRunGUID
				Customer_Code
				Activity_Date
				Log_Message
			End Enum
			''' <summary>
			''' Lazy, per-instance cache of the four email status columns.
			''' </summary>
			Public ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If (m_DbFields Is Nothing) Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Returns the cached DBField whose alias equals the member name.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					If (m_DbFields Is Nothing) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString())
				End Get
			End Property
			''' <summary>
			''' Shared view name for both interface members.
			''' </summary>
			Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
			''' <summary>
			''' Unqualified by default; passing True prefixes the literal
			''' "BillingRunCustomerCodeEmailStatus.".
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If (includeViewName) Then
						Return "BillingRunCustomerCodeEmailStatus." & whichField.ToString()
					Else
						Return whichField.ToString()
					End If
				End Get
			End Property
		End Class

		Partial Public Class CustomerCodeExpectedChargeDetail
			Implements IClsDatabaseView
			Implements Unique.Utilities.IClsDataDefinition

			''' <summary>
			''' Describes how the view relates to other classes: two action classes, five foreign
			''' key style links and the two columns shown as the row's primary display.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim metaInfo As New Meta.DBSchema.MetaSchemaProperties
				metaInfo.ActionClass.Add(CairsClassFactory.ClsFactoryDisplayClassName.BillingAccount.ToString())
				metaInfo.ActionClass.Add(CairsClassFactory.ClsFactoryDisplayClassName.BillingCustomerCode.ToString())
				' GUID is not a column from GetFields; it is the computed customer code GUID added
				' in CreateViewSelectQueryText, which is why it links to the customer code class.
				metaInfo.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(Me.ViewName, Fn(CustomerCodeExpectedChargeDetail.Fields.GUID), CairsClassFactory.ClsFactoryDisplayClassName.BillingCustomerCode.ToString()))
				metaInfo.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(Me.ViewName, Fn(CustomerCodeExpectedChargeDetail.Fields.FiscalYearGUID), CairsClassFactory.ClsFactoryDisplayClassName.BillingFiscalYear.ToString()))
				metaInfo.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(Me.ViewName, Fn(CustomerCodeExpectedChargeDetail.Fields.BillingPeriodGUID), CairsClassFactory.ClsFactoryDisplayClassName.BillingPeriod.ToString()))
				' Item_Number_or_Name gets two relationships, one to billed assignments by item
				' number or name and one to number plan listings by directory number, so one
				' column can navigate to either class.
				metaInfo.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.ViewName, Fn(CustomerCodeExpectedChargeDetail.Fields.Item_Number_or_Name), CairsClassFactory.ClsFactoryDisplayClassName.BilledAssignment.ToString(), BilledAssignment.Fields.Item_Number_or_Name.ToString()))
				metaInfo.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.ViewName, Fn(CustomerCodeExpectedChargeDetail.Fields.Item_Number_or_Name), CairsClassFactory.ClsFactoryDisplayClassName.NumberPlanListing.ToString(), NumberPlanListing.Fields.Directory_Number.ToString()))
				' Customer_Code and Fiscal_Year_Name are the display fields, in that order;
				' Customer_Code is also a computed column rather than one from GetFields.
				metaInfo.PrimaryDisplayFieldList.Add(Fn(CustomerCodeExpectedChargeDetail.Fields.Customer_Code))
				metaInfo.PrimaryDisplayFieldList.Add(Fn(CustomerCodeExpectedChargeDetail.Fields.Fiscal_Year_Name))
				Return metaInfo
			End Function

			''' <summary>
			''' Defines eight of the ten Fields members. GUID and Customer_Code are computed with
			''' ISNULL in CreateViewSelectQueryText instead. Organization_Name is built directly
			''' against the OUTER APPLY alias, because the organization table is joined only inside
			''' that subquery.
			''' </summary>
			Private Function GetFields() As DBFieldCollection
				Dim l_Schema As New CustomerCodeExpectedChargeDetail.QuerySchema()
				Dim l_DbFields As DBFieldCollection = New DBFieldCollection() From
		{
				{l_Schema.BillingPeriodNumberAggregate(BillingPeriodNumberAggregate.Fields.Item_Number_or_Name), CustomerCodeExpectedChargeDetail.Fields.Item_Number_or_Name.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingPeriodNumberAggregate(BillingPeriodNumberAggregate.Fields.Vendor_Name), CustomerCodeExpectedChargeDetail.Fields.Vendor_Name.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{New DBField(l_Schema.OuterQueryName, l_Schema.OrgData.Fn(OrgData.Fields.Organization_Name, False), CustomerCodeExpectedChargeDetail.Fields.Organization_Name.ToString(), GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing)},
				{l_Schema.BillingFiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), CustomerCodeExpectedChargeDetail.Fields.Fiscal_Year_Name.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingPeriod(BillingPeriod.Fields.FiscalYearGUID), CustomerCodeExpectedChargeDetail.Fields.FiscalYearGUID.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingPeriod(BillingPeriod.Fields.Billing_Start_Date), CustomerCodeExpectedChargeDetail.Fields.Billing_Start_Date.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingPeriodRun(BillingPeriodRun.Fields.BillingPeriodGUID), CustomerCodeExpectedChargeDetail.Fields.BillingPeriodGUID.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing},
				{l_Schema.BillingPeriodNumberAggregate(BillingPeriodNumberAggregate.Fields.Total_Amount), CustomerCodeExpectedChargeDetail.Fields.Total_Amount.ToString(), DBField.SqlAggregateType.None, Nothing, Nothing}
			}
				Return l_DbFields
			End Function

			''' <summary>
			''' Builds the SELECT in stages: field list, two computed columns, FROM with three inner
			''' joins, an OUTER APPLY that finds the matching customer code association, then a
			''' closing WHERE. Each Append depends on the text before it, so their order must be
			''' kept.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim selStatement As New StringBuilder(1024)
					Dim l_Schema As New CustomerCodeExpectedChargeDetail.QuerySchema()

					' Emits the eight GetFields columns, including Organization_Name read from the
					' OUTER APPLY alias.
					selStatement.Append(View.CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
					' Separates the generated select list from the computed columns that follow.
					selStatement.Append(",")
					' GUID takes the customer code GUID found by the OUTER APPLY and falls back to
					' the aggregate row's own CustomerCodeGUID when the applied value is NULL.
					selStatement.Append(String.Format("ISNULL({0}.{1}, {2}) AS {3}", l_Schema.OuterQueryName, l_Schema.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID), l_Schema.BillingPeriodNumberAggregate.Fn(BillingPeriodNumberAggregate.Fields.CustomerCodeGUID, True), CustomerCodeExpectedChargeDetail.Fields.GUID.ToString()))
					selStatement.Append(",")
					' Customer_Code uses the same fallback: the applied association's code first,
					' otherwise the code stored on the aggregate row.
					selStatement.Append(String.Format("ISNULL({0}.{1}, {2}) AS {3}", l_Schema.OuterQueryName, l_Schema.BillingCustomerCode.Fn(BillingCustomerCode.Fields.Customer_Code), l_Schema.BillingPeriodNumberAggregate.Fn(BillingPeriodNumberAggregate.Fields.Customer_Code, True), CustomerCodeExpectedChargeDetail.Fields.Customer_Code.ToString()))
					selStatement.Append(View.FROM)
					Dim joiner As New DAOSqlJoin(selStatement)
					' Starts the chain at the number aggregate table and ties each aggregate row
					' to its billing period run; True is passed only for this first join.
					joiner.AddInnerJoin(l_Schema.BillingPeriodNumberAggregate.TableName, l_Schema.BillingPeriodNumberAggregate.Fn(BillingPeriodNumberAggregate.Fields.BillingRunGUID), l_Schema.BillingPeriodRun.TableName, l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.GUID), True, Nothing, False)
					' Brings in the billing period of that run, which supplies FiscalYearGUID and
					' Billing_Start_Date.
					joiner.AddInnerJoin(l_Schema.BillingPeriodRun.TableName, l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.BillingPeriodGUID), l_Schema.BillingPeriod.TableName, l_Schema.BillingPeriod.Fn(BillingPeriod.Fields.GUID), False, Nothing, False)
					' Adds the fiscal year. Its GUID is referenced inside the OUTER APPLY below,
					' so this join must come before the subquery text.
					joiner.AddInnerJoin(l_Schema.BillingPeriod.TableName, l_Schema.BillingPeriod.Fn(BillingPeriod.Fields.FiscalYearGUID), l_Schema.BillingFiscalYear.TableName, l_Schema.BillingFiscalYear.Fn(BillingFiscalYear.Fields.GUID), False, Nothing, False)
					' For each aggregate row, picks at most one customer code whose billed
					' assignment has the same Item_Number_or_Name and whose billing account is in
					' the row's fiscal year. Both the account association and the billed
					' assignment association must cover the row's Invoice_Date, with NULL meaning
					' an open start or end; for example, a start of NULL and an end at the last
					' day of a month accepts any invoice up to and including that day. TOP 1 has
					' no ORDER BY, so when several associations qualify the query does not fix
					' which one is returned. The organization is LEFT JOINed, so a missing
					' organization leaves Organization_Name NULL without dropping the match.
					Dim subquery As String = String.Format(" OUTER APPLY
	(
		SELECT TOP 1 {0}, 
                {1},
                {2}
			FROM {3}
			INNER JOIN {4} ON {5} = {6}
			INNER JOIN {7} ON {8} = {9}
			INNER JOIN {10} ON {11} = {12}
			INNER JOIN {13} ON {14} = {15}
            LEFT JOIN {16} ON {17} = {18}
			WHERE
				{19} = {20}
                AND {21} = {22}
				AND ({23} IS NULL 
					OR {24} <= cast({25} as datetime))
				AND ({26} IS NULL 
					OR {27} >= cast({28} as datetime))
                AND ({29} IS NULL 
                    OR {30} <= cast({31} as datetime))
                AND ({32} IS NULL 
				    OR {33} >= cast({34} as datetime))
    ) AS {35}",
				l_Schema.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, True),
						 l_Schema.BillingCustomerCode.Fn(BillingCustomerCode.Fields.Customer_Code, True),
						 l_Schema.OrgData.Fn(OrgData.Fields.Organization_Name, True),
						 l_Schema.BillingCustomerCode.TableName,
						 l_Schema.CustomerCodeAccountAssoc.TableName,
						 l_Schema.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, True),
						 l_Schema.BillingCustomerCode.Fn(BillingCustomerCode.Fields.GUID, True),
						 l_Schema.BillingAccount.TableName,
						 l_Schema.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.BillingAccountGUID, True),
						 l_Schema.BillingAccount.Fn(BillingAccount.Fields.GUID, True),
						 l_Schema.CustomerCodeBilledAssignmentAssoc.TableName,
						 l_Schema.BillingCustomerCode.Fn(BillingCustomerCode.Fields.GUID, True),
						 l_Schema.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID, True),
						 l_Schema.BilledAssignment.TableName,
						 l_Schema.BilledAssignment.Fn(BilledAssignment.Fields.GUID, True),
						 l_Schema.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID, True),
						 l_Schema.OrgData.TableName,
						 l_Schema.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.OrganizationGUID, True),
						 l_Schema.OrgData.Fn(OrgData.Fields.GUID, True),
						 l_Schema.BillingPeriodNumberAggregate.Fn(BillingPeriodNumberAggregate.Fields.Item_Number_or_Name, True),
						 l_Schema.BilledAssignment.Fn(BilledAssignment.Fields.Item_Number_or_Name, True),
						 l_Schema.BillingAccount.Fn(BillingAccount.Fields.FiscalYearGUID, True),
						 l_Schema.BillingFiscalYear.Fn(BillingFiscalYear.Fields.GUID, True),
						 l_Schema.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_Start_Date, True),
						 l_Schema.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_Start_Date, True),
						 l_Schema.BillingPeriodNumberAggregate.Fn(BillingPeriodNumberAggregate.Fields.Invoice_Date, True),
						 l_Schema.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_End_Date, True),
						 l_Schema.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.Billing_End_Date, True),
						 l_Schema.BillingPeriodNumberAggregate.Fn(BillingPeriodNumberAggregate.Fields.Invoice_Date, True),
						 l_Schema.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date, True),
						 l_Schema.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date, True),
						 l_Schema.BillingPeriodNumberAggregate.Fn(BillingPeriodNumberAggregate.Fields.Invoice_Date, True),
						 l_Schema.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date, True),
						 l_Schema.CustomerCodeBilledAssignmentAssoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date, True),
						 l_Schema.BillingPeriodNumberAggregate.Fn(BillingPeriodNumberAggregate.Fields.Invoice_Date, True),
						 l_Schema.OuterQueryName
						 )
					' Appended after the joins so the subquery can reference the aggregate, run
					' and fiscal year tables already in the FROM clause.
					selStatement.Append(subquery)

					' Drops aggregate rows for which the OUTER APPLY found no customer code
					' association, and rows whose billing period run has no Release_Date.
					selStatement.Append(String.Format(" WHERE {0}.{1} IS NOT NULL 
                        AND {2} IS NOT NULL ", l_Schema.OuterQueryName, l_Schema.CustomerCodeAccountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID), l_Schema.BillingPeriodRun.Fn(BillingPeriodRun.Fields.Release_Date, True)))

					Return selStatement.ToString()
				End Get
			End Property

			''' <summary>
			''' Ten members: eight registered in GetFields plus the computed Customer_Code and GUID
			''' aliases written by the ISNULL expressions.
			''' </summary>
			Public Enum Fields
				Item_Number_or_Name
				Vendor_Name
				Organization_Name
				Fiscal_Year_Name
				FiscalYearGUID
				Billing_Start_Date
				BillingPeriodGUID
				Total_Amount
				Customer_Code
				GUID
			End Enum
			''' <summary>
			''' Caches only the eight GetFields columns; the two computed columns are not part of
			''' this collection.
			''' </summary>
			Public ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If (m_DbFields Is Nothing) Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' Looks up by member name in the cached collection, which holds the eight GetFields
			''' aliases; GUID and Customer_Code are not among them.
			''' </summary>
			Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
				Get
					If (m_DbFields Is Nothing) Then m_DbFields = ViewFields
					Return m_DbFields(whichField.ToString())
				End Get
			End Property
			''' <summary>
			''' Shared name used by both interfaces and as the source view in every relationship
			''' from GetMetaProperties.
			''' </summary>
			Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property
			''' <summary>
			''' Returns the member name, which GetMetaProperties calls unqualified, so relationships
			''' and display fields refer to bare column names such as "Fiscal_Year_Name".
			''' </summary>
			Public ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
				Get
					If (includeViewName) Then
						Return "CustomerCodeExpectedChargeDetail." & whichField.ToString()
					Else
						Return whichField.ToString()
					End If
				End Get
			End Property
		End Class

		Partial Public Class CustomerCodeExpectedChargeDetail_ImportedCalls
			Implements IClsDatabaseView
			Implements Unique.Utilities.IClsDataDefinition

			''' <summary>
			''' Registers the same action classes, relationships and display fields as
			''' CustomerCodeExpectedChargeDetail, but names this class's own view and Fields
			''' members, so the links point from this view's columns.
			''' </summary>
			Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
				Dim metaInfo As New Meta.DBSchema.MetaSchemaProperties
				metaInfo.ActionClass.Add(CairsClassFactory.ClsFactoryDisplayClassName.BillingAccount.ToString())
				metaInfo.ActionClass.Add(CairsClassFactory.ClsFactoryDisplayClassName.BillingCustomerCode.ToString())
				metaInfo.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(Me.ViewName, Fn(CustomerCodeExpectedChargeDetail_ImportedCalls.Fields.GUID), CairsClassFactory.ClsFactoryDisplayClassName.BillingCustomerCode.ToString()))
				metaInfo.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(Me.ViewName, Fn(CustomerCodeExpectedChargeDetail_ImportedCalls.Fields.FiscalYearGUID), CairsClassFactory.ClsFactoryDisplayClassName.BillingFiscalYear.ToString()))
				metaInfo.CustomRelationshipList.Add(ForeignKeyDefinition.NewToGUID(Me.ViewName, Fn(CustomerCodeExpectedChargeDetail_ImportedCalls.Fields.BillingPeriodGUID), CairsClassFactory.ClsFactoryDisplayClassName.BillingPeriod.ToString()))
				metaInfo.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.ViewName, Fn(CustomerCodeExpectedChargeDetail_ImportedCalls.Fields.Item_Number_or_Name), CairsClassFactory.ClsFactoryDisplayClassName.BilledAssignment.ToString(), BilledAssignment.Fields.Item_Number_or_Name.ToString()))
				metaInfo.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.ViewName, Fn(CustomerCodeExpectedChargeDetail_ImportedCalls.Fields.Item_Number_or_Name), CairsClassFactory.ClsFactoryDisplayClassName.NumberPlanListing.ToString(), NumberPlanListing.Fields.Directory_Number.ToString()))
				metaInfo.PrimaryDisplayFieldList.Add(Fn(CustomerCodeExpectedChargeDetail_ImportedCalls.Fields.Customer_Code))
				metaInfo.PrimaryDisplayFieldList.Add(Fn(CustomerCodeExpectedChargeDetail_ImportedCalls.Fields.Fiscal_Year_Name))
				Return metaInfo
			End Function
		End Class

	End Class
End Namespace
