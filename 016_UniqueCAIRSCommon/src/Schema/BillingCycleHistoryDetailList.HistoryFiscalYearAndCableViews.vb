' Builds four database views, each nested in View: every view lists its output columns as a
' DBFieldCollection and produces the SELECT text that joins the tables those columns come from.
' ViewFields builds the column collection on first use and keeps it in m_DbFields.
' CreateViewSelectQueryText and ViewFieldItem both read the view's columns through that cache.
' Each column is stored under the name of its Fields enum member, so lookups by enum value find
' it. The billing views use plain joins, the fiscal-year view adds per-year counts through OUTER
' APPLY subqueries, and the building cable view writes its own SELECT and GROUP BY lists.
Imports Unique.Utilities

Namespace Schema
	Partial Public Class View

		Partial Public Class BillingCycleHistoryDetailList
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			''' <summary>
			''' Maps each source-table column to its view column name, keyed by the Fields enum
			''' member's text. Some columns are renamed on the way: BilledHistory.Payment becomes
			''' Total_Payment and each charge column gets a Total_ prefix. ViewFieldItem therefore
			''' works only with the view names.
			''' </summary>
			Private Function GetFields() As DBFieldCollection

				' These instances are created only to read their table names and column
				' definitions; no rows are loaded through them.
				Dim clsBillingCycleHistoryDetail As New BillingCycleHistoryDetail
				Dim clsBilledHistory As New BilledHistory
				Dim clsBillingAccount As New BillingAccount

				Dim dbFields As New DBFieldCollection()
				' The second argument is the key and view name. ViewFieldItem later looks it up as
				' Fields.X.ToString, so it must stay equal to the enum member's text.
				dbFields.Add(clsBillingCycleHistoryDetail.DBFieldItem(BillingCycleHistoryDetail.Fields.BillingCycleHistoryGUID), Fields.BillingCycleHistoryGUID.ToString)
				dbFields.Add(clsBillingCycleHistoryDetail.DBFieldItem(BillingCycleHistoryDetail.Fields.BilledHistoryGUID), Fields.BilledHistoryGUID.ToString)
				dbFields.Add(clsBilledHistory.DBFieldItem(BilledHistory.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
				dbFields.Add(clsBillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
				dbFields.Add(clsBillingAccount.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString)
				dbFields.Add(clsBilledHistory.DBFieldItem(BilledHistory.Fields.Bill_From_Date), Fields.Bill_From_Date.ToString)
				dbFields.Add(clsBilledHistory.DBFieldItem(BilledHistory.Fields.Bill_To_Date), Fields.Bill_To_Date.ToString)
				dbFields.Add(clsBilledHistory.DBFieldItem(BilledHistory.Fields.Payment), Fields.Total_Payment.ToString)
				dbFields.Add(clsBilledHistory.DBFieldItem(BilledHistory.Fields.Non_Mission_Funded_OneTime_Charge), Fields.Total_OneTime_Charge.ToString)
				dbFields.Add(clsBilledHistory.DBFieldItem(BilledHistory.Fields.Non_Mission_Funded_Recurring_Charge), Fields.Total_Recurring_Charge.ToString)
				dbFields.Add(clsBilledHistory.DBFieldItem(BilledHistory.Fields.Non_Mission_Funded_Call_Charge), Fields.Total_Call_Charge.ToString)
				dbFields.Add(clsBilledHistory.DBFieldItem(BilledHistory.Fields.Adjustment_Charge), Fields.Total_Adjustment_Charge.ToString)

				Return dbFields
			End Function

			''' <summary>
			''' The select list comes from the cached ViewFields. The FROM part chains detail to
			''' billed history to billing account. Because both joins are inner, a detail row whose
			''' billed history or account is missing is left out of the view.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim clsBillingCycleHistoryDetail As New BillingCycleHistoryDetail
					Dim clsBilledHistory As New BilledHistory
					Dim clsBillingAccount As New BillingAccount

					Dim stbSQL As New System.Text.StringBuilder(1024)

					''////////////////////Output select/////////////////////////////////////////
					stbSQL.Append(CreateSelectClause(ViewFields, databaseType))

					''////////////////////From Join WHERE/////////////////////////////////////////
					stbSQL.Append(FROM)

					' Only the first join of the chain passes True, so that value belongs with the
					' join that follows FROM directly. The second join adds its table onto the
					' chain this one begins.
					stbSQL.Append(SQLInnerJoin(clsBillingCycleHistoryDetail.TableName, clsBillingCycleHistoryDetail.Fn(BillingCycleHistoryDetail.Fields.BilledHistoryGUID),
										 clsBilledHistory.TableName, clsBilledHistory.Fn(BilledHistory.Fields.GUID), True))
					stbSQL.Append(SQLInnerJoin(clsBilledHistory.TableName, clsBilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID),
										 clsBillingAccount.TableName, clsBillingAccount.Fn(BillingAccount.Fields.GUID)))

					Return stbSQL.ToString
				End Get
			End Property

			''' <summary>
			''' Returns the column's view name, optionally prefixed with the runtime class name. For
			''' example, Fn(Fields.Account_Number, True) yields
			''' "BillingCycleHistoryDetailList.Account_Number", and without the flag it yields just
			''' "Account_Number". Because GetType is evaluated at run time, a derived class would
			''' put its own name in the prefix.
			''' </summary>
			Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return Me.GetType.Name & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Get list of DBField Instances that correspond to the database view fields
			''' </summary>
			''' <value></value>
			''' <returns></returns>
			Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' GetFields runs only while the cache is empty, so the column collection is
					' built once per instance and every later caller gets the same collection
					' object.
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If

					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Overloads Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					' Reading ViewFields fills the cache if needed, so this lookup works even when
					' no earlier call has built the collection.
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
					' The key is the enum member's text, the same string GetFields used when it
					' added the column.
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			''' <summary>
			''' Member names double as the view's column names and as the keys in the column
			''' collection. Renaming a member changes both at once.
			''' </summary>
			Public Enum Fields
			    BillingCycleHistoryGUID
			    BilledHistoryGUID
			    BillingAccountGUID
			    Account_Number
			    Account_Type
			    Bill_From_Date
			    Bill_To_Date
			    Total_Payment
			    Total_OneTime_Charge
			    Total_Recurring_Charge
			    Total_Call_Charge
			    Total_Adjustment_Charge
			End Enum
		End Class


		Partial Public Class BillingCycleHistoryFailedAccountList
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			Public Sub New()
			End Sub

			''' <summary>
			''' Returns schema metadata listing the named classes as ActionClass entries for this
			''' view.
			''' </summary>
			Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim metaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
				metaSchemaProperties.ActionClass.Add("BillingAccount")
				metaSchemaProperties.ActionClass.Add("BilledAssignmentAccount")
				Return metaSchemaProperties
			End Function

			''' <summary>
			''' Uses the same keying scheme as the detail list. Status, Error_Message and
			''' Technical_Details come from the failed-account table, and only Account_Number comes
			''' from BillingAccount.
			''' </summary>
			Private Function GetFields() As DBFieldCollection

				Dim clsBillingCycleHistoryFailedAccount As New BillingCycleHistoryFailedAccount
				Dim clsBillingAccount As New BillingAccount

				Dim dbFields As New DBFieldCollection()
				dbFields.Add(clsBillingCycleHistoryFailedAccount.DBFieldItem(BillingCycleHistoryFailedAccount.Fields.BillingCycleHistoryGUID), Fields.BillingCycleHistoryGUID.ToString)
				dbFields.Add(clsBillingCycleHistoryFailedAccount.DBFieldItem(BillingCycleHistoryFailedAccount.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
				dbFields.Add(clsBillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
				dbFields.Add(clsBillingCycleHistoryFailedAccount.DBFieldItem(BillingCycleHistoryFailedAccount.Fields.Status), Fields.Status.ToString)
				dbFields.Add(clsBillingCycleHistoryFailedAccount.DBFieldItem(BillingCycleHistoryFailedAccount.Fields.Error_Message), Fields.Error_Message.ToString)
				dbFields.Add(clsBillingCycleHistoryFailedAccount.DBFieldItem(BillingCycleHistoryFailedAccount.Fields.Technical_Details), Fields.Technical_Details.ToString)
				Return dbFields
			End Function

			''' <summary>
			''' Uses a left outer join from failed account to billing account. A failure row whose
			''' BillingAccountGUID has no matching account is still returned, with a null
			''' Account_Number, rather than being dropped.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim stbSQL As New System.Text.StringBuilder(1024)
					''////////////////////Output select/////////////////////////////////////////
					stbSQL.Append(CreateSelectClause(ViewFields, databaseType))

					''////////////////////From Join WHERE/////////////////////////////////////////
					stbSQL.Append(FROM)
					Dim clsBillingCycleHistoryFailedAccount = New BillingCycleHistoryFailedAccount()
					Dim clsBillingAccount = New BillingAccount()
					stbSQL.Append(SQLLeftOuterJoin(clsBillingCycleHistoryFailedAccount.TableName, clsBillingCycleHistoryFailedAccount.Fn(BillingCycleHistoryFailedAccount.Fields.BillingAccountGUID), clsBillingAccount.TableName, clsBillingAccount.Fn(BillingAccount.Fields.GUID), True))

					Return stbSQL.ToString
				End Get
			End Property

			''' <summary>
			''' Works like the other views' Fn: it optionally prefixes the runtime class name to the
			''' enum member's text.
			''' </summary>
			Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return Me.GetType.Name & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Get list of DBField Instances that correspond to the database view fields
			''' </summary>
			''' <value></value>
			''' <returns></returns>
			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Fills the cache once from GetFields; later calls return the same collection.
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If

					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Overloads Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

			Public Enum Fields
			    BillingCycleHistoryGUID
			    BillingAccountGUID
			    Account_Number
			    Status
			    Error_Message
			    Technical_Details
			End Enum
		End Class
	End Class

	Partial Public Class View
		Partial Public Class FiscalYearMenuList
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			Public Sub New()
			End Sub

#Region "IClsDatabaseView Members"

			''' <summary>
			''' Returns metadata naming three classes as ActionClass entries for this view.
			''' </summary>
			Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim metaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
				metaSchemaProperties.ActionClass.Add("BillingAccount")
				metaSchemaProperties.ActionClass.Add("BillingFiscalYear")
				metaSchemaProperties.ActionClass.Add("BilledAssignmentAccount")
				Return metaSchemaProperties
			End Function

			''' <summary>
			''' QuerySchema supplies the fiscal year, account and billing period table objects plus
			''' two alias names. The two count columns are not copied from a table. Each is built as
			''' a new integer DBField whose first argument is the alias that
			''' CreateViewSelectQueryText later gives to the matching OUTER APPLY subquery. That
			''' shared alias is what ties the column to the subquery's output.
			''' </summary>
			Private Function GetFields() As DBFieldCollection

				Dim query As New QuerySchema()

				Dim dbFields As New DBFieldCollection()
				dbFields.Add(query.FiscalYear.DBFieldItem(BillingFiscalYear.Fields.GUID), Fields.GUID.ToString)
				dbFields.Add(query.FiscalYear.DBFieldItem(BillingFiscalYear.Fields.Fiscal_Year_Name), Fields.Fiscal_Year_Name.ToString)
				dbFields.Add(query.FiscalYear.DBFieldItem(BillingFiscalYear.Fields.Fiscal_Year_Start_Date), Fields.Fiscal_Year_Start_Date.ToString)
				dbFields.Add(query.FiscalYear.DBFieldItem(BillingFiscalYear.Fields.Fiscal_Year_End_Date), Fields.Fiscal_Year_End_Date.ToString)

				' The account joined through DefaultAccountGUID supplies its Account_Number here
				' under the view name Default_Account.
				dbFields.Add(query.Account.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Default_Account.ToString)

				dbFields.Add(New DBField(query.QueryAccountTotal, Fields.Total_Accounts.ToString, Fields.Total_Accounts.ToString,
										 GetType(Integer)))

				dbFields.Add(New DBField(query.QueryBillPeriodTotal, Fields.Total_Billing_Periods.ToString, Fields.Total_Billing_Periods.ToString,
					 GetType(Integer)))

				Return dbFields
			End Function

			''' <summary>
			''' The FROM part starts at the fiscal year table and left-joins the default account, so
			''' years with no default account still appear. Two OUTER APPLY subqueries then add
			''' counts for each year. An aggregate subquery with no GROUP BY always returns exactly
			''' one row. As a result, a year with no accounts or billing periods gets 0 instead of
			''' vanishing from the view.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					' A local QuerySchema is created here and also in GetFields. The alias names
					' used in both places must match for the count columns to resolve.
					Dim query As New QuerySchema()
					Dim stbSQL As New System.Text.StringBuilder(1024)
					''////////////////////Output select/////////////////////////////////////////
					stbSQL.Append(CreateSelectClause(ViewFields, databaseType))

					''////////////////////From Join WHERE/////////////////////////////////////////
					stbSQL.Append(FROM)

					' DAOSqlJoin writes straight into stbSQL, so the join text lands after FROM
					' and before the OUTER APPLY parts that follow.
					Dim Joiner As New Unique.CoreBase.Root.DAOCore.DAOSqlJoin(stbSQL)
					Joiner.AddLeftOuterJoin(query.FiscalYear.TableName, query.FiscalYear.Fn(BillingFiscalYear.Fields.DefaultAccountGUID), query.Account.TableName, query.Account.Fn(BillingAccount.Fields.GUID), True)

					''These might produce weird data if not careful
					stbSQL.Append(OUTERAPPLY)
					' Counts the accounts whose FiscalYearGUID equals the outer fiscal year's
					' GUID. The account table is already in the FROM as the default account, so
					' inside the subquery it is aliased CROSSACCOUNT. That keeps the column
					' references pointing at the subquery's own rows. For example, a year with
					' three linked accounts yields Total_Accounts = 3 under the alias
					' QueryAccountTotal.
					stbSQL.Append(String.Format("(
						SELECT COUNT({0}.{1}) AS {2} 
						FROM {3} AS {4}
						WHERE {5}.{6} = {7}
					) AS {8}", "CROSSACCOUNT", query.Account.Fn(BillingAccount.Fields.GUID), Fields.Total_Accounts.ToString, query.Account.TableName, "CROSSACCOUNT",
			"CROSSACCOUNT", query.Account.Fn(BillingAccount.Fields.FiscalYearGUID), query.FiscalYear.Fn(BillingFiscalYear.Fields.GUID, True), query.QueryAccountTotal))

					' Counts the billing periods whose FiscalYearGUID matches the current fiscal
					' year, exposed as Total_Billing_Periods under the QueryBillPeriodTotal alias.
					' The billing period table appears nowhere else in the query, so it needs no
					' alias of its own.
					stbSQL.Append(OUTERAPPLY)
					stbSQL.Append(String.Format("(
						Select COUNT({0}) As {1} 
                        FROM {2}
						WHERE {3} = {4}
					) AS {5}", query.BillingPeriod.Fn(BillingPeriod.Fields.GUID), Fields.Total_Billing_Periods.ToString, query.BillingPeriod.TableName, query.BillingPeriod.Fn(BillingPeriod.Fields.FiscalYearGUID, True),
					query.FiscalYear.Fn(BillingFiscalYear.Fields.GUID, True), query.QueryBillPeriodTotal))

					Return stbSQL.ToString
				End Get
			End Property

			''' <summary>
			''' Optionally prefixes the runtime class name, for example
			''' "FiscalYearMenuList.Total_Accounts" when includeViewName is True.
			''' </summary>
			Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName Then
						Return Me.GetType.Name & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Get list of DBField Instances that correspond to the database view fields
			''' </summary>
			''' <value></value>
			''' <returns></returns>
			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Builds the column collection once and caches it for this instance.
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If

					Return m_DbFields
				End Get
			End Property

			Public ReadOnly Overloads Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					' Going through ViewFields ensures the cache is filled before the lookup by
					' enum name.
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

#End Region

			Public Enum Fields
			    GUID
			    Fiscal_Year_Name
			    Fiscal_Year_Start_Date
			    Fiscal_Year_End_Date
			    Default_Account
			    Total_Accounts
			    Total_Billing_Periods
			End Enum
		End Class
	End Class

	Partial Public Class View
		Partial Public Class BuildingCableService
			Implements IClsDatabaseView
			Implements IClsDataDefinition

			Public Sub New()
			End Sub

			''' <summary>
			''' Returns metadata naming Building as the ActionClass for this view.
			''' </summary>
			Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim metaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
				metaSchemaProperties.ActionClass.Add("Building")
				Return metaSchemaProperties
			End Function

			''' <summary>
			''' Writes its own SELECT list instead of calling CreateSelectClause, so the Continuous
			''' column can be replaced by the expression from ContinuousFieldQueryText. It then
			''' appends a GROUP BY over the columns marked for grouping.
			''' </summary>
			Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim clsBuilding As New Building
					Dim clsTerminal As New Terminal
					Dim clsBuildingType As New BuildingType
					Dim clsTerminalType As New TerminalType

					Dim clsConnectionGroup As New ConnectionGroup
					Dim clsConnectionPath As New ConnectionPath
					Dim clsConnectionType As New ConnectionType
					Dim clsConnectionMultiple As New ConnectionMultiple

					Dim viewField As Unique.Utilities.DBField
					Dim bolPrevValue As Boolean

					Dim stbSQL As New System.Text.StringBuilder(1500)

					''////////////////////Output select/////////////////////////////////////////
					stbSQL.Append("SELECT ")
					''/////////////////////////////Include aggregate functions in select fields and group functions in group fields
					''---------------------------------------------------------------------------------------------------
					bolPrevValue = False

					' bolPrevValue puts a comma before every column except the first. For columns
					' a, b and c the output is "a,b,c".
					For Each viewField In ViewFields
						If bolPrevValue Then stbSQL.Append(",")
						' The Continuous column is matched by its view name, and its usual field
						' text is swapped for a computed expression.
						If viewField.NameInView = Fn(Fields.Continuous) Then
							stbSQL.Append(ContinuousFieldQueryText(databaseType))
						Else
							stbSQL.Append(viewField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
						End If
						bolPrevValue = True
					Next

					''////////////////////From Join WHERE/////////////////////////////////////////
					stbSQL.Append(FROM)

					' The inner joins run building to terminal, connection multiple, connection
					' path, connection group and connection type, plus building type. A building
					' lacking any link in that chain produces no rows.
					stbSQL.Append(SQLInnerJoin(clsBuilding.TableName, clsBuilding.Fn(Building.Fields.GUID),
												 clsTerminal.TableName, clsTerminal.Fn(Terminal.Fields.BuildingGUID), True))

					stbSQL.Append(SQLInnerJoin(clsTerminal.TableName, clsTerminal.Fn(Terminal.Fields.GUID),
												 clsConnectionMultiple.TableName, clsConnectionMultiple.Fn(ConnectionMultiple.Fields.TerminalGUID)))

					stbSQL.Append(SQLInnerJoin(clsConnectionMultiple.TableName, clsConnectionMultiple.Fn(ConnectionMultiple.Fields.ConnectionPathGUID),
												 clsConnectionPath.TableName, clsConnectionPath.Fn(ConnectionPath.Fields.GUID)))

					stbSQL.Append(SQLInnerJoin(clsConnectionPath.TableName, clsConnectionPath.Fn(ConnectionPath.Fields.ConnectionGroupGUID),
												 clsConnectionGroup.TableName, clsConnectionGroup.Fn(ConnectionGroup.Fields.GUID)))

					stbSQL.Append(SQLInnerJoin(clsBuilding.TableName, clsBuilding.Fn(Building.Fields.BuildingTypeGUID),
												 clsBuildingType.TableName, clsBuildingType.Fn(BuildingType.Fields.GUID)))

					stbSQL.Append(SQLInnerJoin(clsConnectionGroup.TableName, clsConnectionGroup.Fn(ConnectionGroup.Fields.ConnectionTypeGUID),
												 clsConnectionType.TableName, clsConnectionType.Fn(ConnectionType.Fields.GUID)))

					' Terminal type is left-joined, so terminals without a matching type still
					' appear, with null type columns.
					stbSQL.Append(SQLLeftOuterJoin(clsTerminal.TableName, clsTerminal.Fn(Terminal.Fields.TerminalTypeGUID),
												 clsTerminalType.TableName, clsTerminalType.Fn(TerminalType.Fields.GUID)))


					' The flag is reset so the GROUP BY list starts without a leading comma.
					bolPrevValue = False
					stbSQL.Append(GROUPBY)
					For Each viewField In ViewFields
						If viewField.SqlAggregateTypeValue = DBField.SqlAggregateType.GroupBy Then
							If bolPrevValue Then stbSQL.Append(",")
							' Groups by the table-qualified stored column name rather than the
							' view name used as the alias in the SELECT list.
							stbSQL.Append(viewField.TableName & "." & viewField.PermName)

							bolPrevValue = True
						End If
					Next

					Return stbSQL.ToString
				End Get
			End Property

			''' <summary>
			''' Unlike the other views, this Fn has no prefix option and returns only the enum
			''' member's text. CreateViewSelectQueryText uses it to recognise the Continuous column.
			''' </summary>
			Public Overloads ReadOnly Property Fn(ByVal whichField As Fields) As String
				Get
					Return whichField.ToString
				End Get
			End Property

			''' <summary>
			''' Get list of DBField Instances that correspond to the database view fields
			''' </summary>
			''' <value></value>
			''' <returns></returns>
			Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Fills the cache from GetFields on first use; the same collection serves both
					' the SELECT loop and the GROUP BY loop.
					If m_DbFields Is Nothing Then
						m_DbFields = GetFields()
					End If

					Return m_DbFields
				End Get
			End Property

		End Class
	End Class
End Namespace
