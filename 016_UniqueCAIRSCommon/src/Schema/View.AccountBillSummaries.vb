Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.DTO.Table
Imports Unique.Meta.DBSchema
Imports System.Text

Namespace Schema
	Partial Public Class View


		' An instance of this class creates a view of several objects together. A view is used
		' to create a list of items from this view in a grid.
		Partial Public Class ConfiguredItemByAccount
			Implements IClsDatabaseView, IClsDataDefinition

			Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim retVal As New MetaSchemaProperties

				retVal.ActionClass.Add("BillingAccount")

				' We don't want this view opened by itself. Always pull this in conjuction with another view that
				' consolidates the fact that these items are removed from the billing account, and that this view
				' is only looking at the active state.
				retVal.ActionClass.Add("BillingReportTemplate")

				Return retVal
			End Function

			Private Function GetFields() As DBFieldCollection
				Dim schema As New ViewSchema

				' Make sure the site record is based on the main site record in the OrgData table
				' and not that of one of the TransactionData records referenced here
				Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {schema.Org})

				Dim DbFields As New DBFieldCollection

				DbFields.Add(schema.BilledAssn.DBFieldItem(BilledAssignment.Fields.GUID), Fields.GUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
				DbFields.Add(schema.BilledAssn.DBFieldItem(BilledAssignment.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
				' This field carries the item type as enum text for display. ItemTypeValue keeps
				' the raw number for filtering and sorting.
				DbFields.Add(New DBField(String.Empty, CreateItemTypeText(), Fields.Item_Type.ToString, GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
				DbFields.Add(schema.BilledAssn.DBFieldItem(BilledAssignment.Fields.Delete_Date), Fields.Item_Delete_Date.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

				DbFields.Add(schema.Account.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
				DbFields.Add(schema.Account.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

				DbFields.Add(schema.Site.DBFieldItem(Site.Fields.Site), Fields.Site.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
				DbFields.Add(schema.Org.DBFieldItem(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
				DbFields.Add(schema.Org.DBFieldItem(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

				DbFields.Add(schema.Manage.DBFieldItem(BilledAssignmentAccounts.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
				DbFields.Add(schema.Manage.DBFieldItem(BilledAssignmentAccounts.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
				' This is the charge type shown as enum text, built from the
				' BilledAssignmentAccounts ChargeType column.
				DbFields.Add(New DBField(String.Empty, CreateChargeTypeText(schema.BilledAssn), Fields.Charge_Type.ToString, GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))
				DbFields.Add(schema.Manage.DBFieldItem(BilledAssignmentAccounts.Fields.BillingAccountGUID), Fields.BillingAccountGuid.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
				DbFields.Add(schema.Manage.DBFieldItem(BilledAssignmentAccounts.Fields.SiteGUID), Fields.SiteGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)
				DbFields.Add(schema.Manage.DBFieldItem(BilledAssignmentAccounts.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

				' This is the raw Item_Type value. Item_Type in this view holds the enum text
				' instead.
				DbFields.Add(schema.BilledAssn.DBFieldItem(BilledAssignment.Fields.Item_Type), Fields.ItemTypeValue.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

				DbFields.Add(schema.Customer.DBFieldItem(BillingCustomerCode.Fields.Customer_Code), Fields.Customer_Code.ToString, DBField.SqlAggregateType.None, Nothing, Nothing)

				Return DbFields
			End Function

			Private Function CreateItemTypeText() As String
				Return ADOMod.CreateViewFieldFromEnum(String.Empty, BilledAssignment.Fields.Item_Type.ToString, GetType(DTO.Table.BilledAssignment.ItemType), Nothing)
			End Function

			Private Function CreateChargeTypeText(schBilledAssn As BilledAssignment) As String
				Return ADOMod.CreateViewFieldFromEnum(String.Empty, BilledAssignmentAccounts.Fields.ChargeType.ToString, GetType(DTO.Table.BilledAssignmentAccounts.ChargeType), Nothing)
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim sbSql As New StringBuilder(1024)
					' The select clause is generated from ViewFields, so the column order of the
					' view follows the order of the Add calls in GetFields.
					sbSql.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
					sbSql.Append(FROM)

					Dim schema As New ViewSchema
					With New DAOSqlJoin(sbSql)
						' BilledAssn is the left-most table and every join is a left outer join.
						' An active item with no BilledAssignmentAccounts row still appears, with
						' null account, site, organization and billing date columns.
						.AddLeftOuterJoin(schema.BilledAssn.TableName, schema.BilledAssn.Fn(BilledAssignment.Fields.GUID), _
																							schema.Manage.TableName, schema.Manage.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), _
																							True, Nothing, False)
						.AddLeftOuterJoin(schema.Manage.TableName, schema.Manage.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), _
																							schema.Account.TableName, schema.Account.Fn(BillingAccount.Fields.GUID), _
																							False, Nothing, False)
						' Site and organization come through the account assignment's SiteGUID and
						' OrganizationGUID, not through any column of the item itself.
						.AddLeftOuterJoin(schema.Manage.TableName, schema.Manage.Fn(BilledAssignmentAccounts.Fields.SiteGUID), _
																							schema.Site.TableName, schema.Site.Fn(Site.Fields.GUID), _
																							False, Nothing, False)
						.AddLeftOuterJoin(schema.Manage.TableName, schema.Manage.Fn(BilledAssignmentAccounts.Fields.OrganizationGUID), _
																							schema.Org.TableName, schema.Org.Fn(OrgData.Fields.GUID), _
																							False, Nothing, False)
						' The customer code hangs off the item, not the account, so it is joined
						' from BilledAssn.
						.AddLeftOuterJoin(schema.BilledAssn.TableName, schema.BilledAssn.Fn(BilledAssignment.Fields.CustomerCodeGUID), _
																							schema.Customer.TableName, schema.Customer.Fn(BillingCustomerCode.Fields.GUID), _
																							False, Nothing, False)
					End With

					' Only include the active items
					sbSql.Append(WHERE)
					' Item_Type is compared as a number. Both inactive states are excluded, and
					' every other item type is kept. A new inactive state added to the enum would
					' need its own clause here.
					sbSql.Append(ADOMod.SQLExpr(schema.BilledAssn.Fn(BilledAssignment.Fields.Item_Type), "<>", CByte(DTO.Table.BilledAssignment.ItemType.Inactive_User), GetType(Integer)))
					sbSql.Append([AND])
					sbSql.Append(ADOMod.SQLExpr(schema.BilledAssn.Fn(BilledAssignment.Fields.Item_Type), "<>", CByte(DTO.Table.BilledAssignment.ItemType.Inactive_Item), GetType(Integer)))

					Return sbSql.ToString
				End Get
			End Property

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Enumeration that holds a list of all the fields.
			' The enumeration is named with the same name as the table.
			' All the values are named with the same name as what is in the table
			' so we can refer easier to a field and the enumeration and a field in the table
			' using the same names.
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public Enum Fields

				[GUID]

				' BilledAssignment Fields
				Item_Type
				ItemTypeValue
				Item_Number_or_Name
				Item_Delete_Date

				' BillingAccount fields
				Account_Number
				Account_Type
				Site
				Organization_Name
				Organization_Path

				' BilledAssignmentAccounts fields
				Billing_Start_Date
				Billing_End_Date
				Charge_Type
				BillingAccountGuid
				SiteGUID
				OrganizationGUID

				Customer_GUID
				Customer_Code

			End Enum

			' Create an accessor to access the fields
			Default Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName = True Then
						' This literal must match the view's name. For example, Fn(Fields.Site,
						' True) returns "ConfiguredItemByAccount.Site".
						Return "ConfiguredItemByAccount." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Return a fully built collection of all the fields in this view
			''' </summary>
			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' The field collection is built once per instance and reused on later calls.
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Return a field object based on the field name.
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
					' The lookup is by the enum name. This works only because every alias in
					' GetFields is Fields.X.ToString.
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property


		End Class


		' An instance of this class creates a view of several objects together. A view is used
		' to create a list of items from this view in a grid.
		Partial Public Class FiscalYearByAccount
			Implements IClsDatabaseView, IClsDataDefinition


			Sub New()
			End Sub

			Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim retVal As New MetaSchemaProperties

				retVal.ActionClass.Add("BillingAccount")

				' We don't want this view opened by itself. Always pull this in conjuction with another view that
				' consolidates the fact that the location if it moves is accounted for over time.
				retVal.ActionClass.Add("BillingReportTemplate")

				' Let's add in the Fiscal Year classification as
				' an action area as well
				retVal.ActionClass.Add("BillingFiscalYear")

				Return retVal
			End Function

			Private Function GetFields() As DBFieldCollection

				Dim schBilledHistory As New BilledHistory()

				' Create the fully built field collection
				Dim DbFields = New DBFieldCollection

				' The GroupBy aggregate on both fields is what makes this view a distinct list. A
				' field added with None would also need grouping or the GROUP BY query breaks.
				DbFields.Add( _
						New DBField( _
							schBilledHistory.TableName, _
							schBilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID), _
							Fields.BillingAccountGUID.ToString, _
							GetType(System.Guid), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))

				DbFields.Add( _
						New DBField( _
							schBilledHistory.TableName, _
							schBilledHistory.Fn(BilledHistory.Fields.Fiscal_Year), _
							Fields.Fiscal_Year.ToString, _
							GetType(String), Nothing, DBField.SqlAggregateType.GroupBy, Nothing, False, Nothing, Nothing))

				Return DbFields
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim schBilledHistory As New BilledHistory()
					Dim sbSql As New StringBuilder(1024)
					sbSql.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
					sbSql.Append(FROM)
					sbSql.Append(schBilledHistory.TableName)
					' Every field is a GroupBy field and there is no WHERE. The result is one row
					' per distinct pair of billing account and fiscal year across all billed
					' history.
					sbSql.Append(CreateGroupByClause(Me.ViewFields, databaseType, Nothing))

					Return sbSql.ToString
				End Get
			End Property

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Enumeration that holds a list of all the fields.
			' The enumeration is named with the same name as the table.
			' All the values are named with the same name as what is in the table
			' so we can refer easier to a field and the enumeration and a field in the table
			' using the same names.
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public Enum Fields
				BillingAccountGUID
				Fiscal_Year
			End Enum

			' Create an accessor to access the fields
			Default Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName = True Then
						' This literal must match the view's name. For example,
						' Fn(Fields.Fiscal_Year, True) returns "FiscalYearByAccount.Fiscal_Year".
						Return "FiscalYearByAccount." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Return a fully built collection of all the fields in this view
			''' </summary>
			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Return a field object based on the field name.
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields

					' The lookup is by the enum name. This works only because every alias in
					' GetFields is Fields.X.ToString.
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

		End Class

		' An instance of this class creates a view of several objects together. A view is used
		' to create a list of items from this view in a grid.
		Partial Public Class BillingPeriodByAccount
			Implements IClsDatabaseView, IClsDataDefinition

			Sub New()
			End Sub

			Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim retVal As New MetaSchemaProperties

				retVal.ActionClass.Add("BillingAccount")

				' We don't want this view opened by itself. Always pull this in conjuction with another view that
				' consolidates the fact that the location if it moves is accounted for over time.
				retVal.ActionClass.Add("BillingReportTemplate")

				Return retVal
			End Function

			Private Function GetFields() As DBFieldCollection

				Dim schBilledHistory As New BilledHistory()

				' Create the fully built field collection
				Dim DbFields = New DBFieldCollection

				DbFields.Add( _
						New DBField( _
							schBilledHistory.TableName, _
							schBilledHistory.Fn(BilledHistory.Fields.GUID), _
							Fields.GUID.ToString, _
							GetType(System.Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

				DbFields.Add( _
						New DBField( _
							schBilledHistory.TableName, _
							schBilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID), _
							Fields.BillingAccountGUID.ToString, _
							GetType(System.Guid), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

				DbFields.Add( _
						New DBField( _
							schBilledHistory.TableName, _
							schBilledHistory.Fn(BilledHistory.Fields.Fiscal_Year), _
							Fields.Fiscal_Year.ToString, _
							GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

				DbFields.Add( _
						New DBField( _
							schBilledHistory.TableName, _
							schBilledHistory.Fn(BilledHistory.Fields.Bill_To_Date), _
							Fields.Bill_To_Date.ToString, _
							GetType(DateTime), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

				' No Billing_Period column exists in BilledHistory. This field describes the alias
				' computed in CreateViewSelectQueryText, so its column name and alias are both the
				' enum name.
				DbFields.Add( _
						New DBField( _
							schBilledHistory.TableName, _
							Fields.Billing_Period.ToString, _
							Fields.Billing_Period.ToString, _
							GetType(String), Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, Nothing))

				Return DbFields
			End Function

			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim schBilledHistory As New BilledHistory()
					Dim sbSql As New StringBuilder(1024)
					' Billing_Period is built in SQL Server syntax from Bill_To_Date. The default
					' CONVERT of a datetime to varchar starts with a three-letter month and a
					' space, so LEFT(…,4) gives "Mar " and YEAR() appends "2019", giving "Mar
					' 2019" for 31 Mar 2019. Placeholders {1} and {6} both name Bill_To_Date. The
					' select list is hand-written rather than taken from ViewFields, so any field
					' added in GetFields must also be added here, in the same order.
					sbSql.Append(String.Format("select {5}, {0}, {2}, {6}, left(convert(varchar(25),{1}),4) + convert(varchar(4),year({1})) as {3} from {4}", _
														 schBilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID), _
														 schBilledHistory.Fn(BilledHistory.Fields.Bill_To_Date), _
														 schBilledHistory.Fn(BilledHistory.Fields.Fiscal_Year), _
														 Fields.Billing_Period.ToString, _
														 schBilledHistory.TableName, _
														 schBilledHistory.Fn(BilledHistory.Fields.GUID), _
														 schBilledHistory.Fn(BilledHistory.Fields.Bill_To_Date)))
					Return sbSql.ToString
				End Get
			End Property

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Enumeration that holds a list of all the fields.
			' The enumeration is named with the same name as the table.
			' All the values are named with the same name as what is in the table
			' so we can refer easier to a field and the enumeration and a field in the table
			' using the same names.
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public Enum Fields
				[GUID]
				BillingAccountGUID
				Fiscal_Year
				Bill_To_Date
				Billing_Period
			End Enum

			' Create an accessor to access the fields
			Default Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName = True Then
						' This literal must match the view's name. For example,
						' Fn(Fields.Billing_Period, True) returns
						' "BillingPeriodByAccount.Billing_Period".
						Return "BillingPeriodByAccount." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Return a fully built collection of all the fields in this view
			''' </summary>
			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Return a field object based on the field name.
			' FieldName is the name of the Enum indicating the field you want.
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields

					' The lookup is by the enum name. This works only because every alias in
					' GetFields is Fields.X.ToString.
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return ViewNameShared
				End Get
			End Property

		End Class

		Partial Public Class BillSummaryOfOneTimeCharges
			Implements IClsDatabaseView, IClsDataDefinition

			Sub New()
				MyBase.New()
			End Sub

			Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim retVal As New MetaSchemaProperties

				retVal.ActionClass.Add("BillingAccount")

				' We don't want this view opened by itself. Always pull this in conjuction with another view that
				' consolidates the fact that the location if it moves is accounted for over time.
				retVal.ActionClass.Add("BillingReportTemplate")

				Return retVal
			End Function

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Create the actual view that we want to see when we open a view
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim schEquipBilledHistory As New BilledHistory()
					Dim schBillingCyclePlan As New BillingCyclePlan
					Dim schEquipBilledOneTime As New EquipmentServiceBilledOneTime

					Dim sbSql As New StringBuilder(1024)
					' The select clause is generated from ViewFields, so the column order follows
					' GetFields. The GROUP BY appended below is built from the same collection.
					sbSql.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
					sbSql.Append(FROM)


					'We are interested in summarizing the data by billing cycle plan, based on a specific criteria.
					' - Start with the Equipment Billed History table. It holds a column that ties us into the
					'   billing cycle that this particular historical information is being billed in.
					'   It also holds a primary key that ties this historical information to all related table data
					sbSql.Append( _
						SQLInnerJoin(schEquipBilledHistory.TableName, schEquipBilledHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID), _
												 schBillingCyclePlan.TableName, schBillingCyclePlan.Fn(BillingCyclePlan.Fields.GUID), True, Nothing, False))
					sbSql.Append( _
						SQLInnerJoin(schEquipBilledHistory.TableName, schEquipBilledHistory.Fn(BilledHistory.Fields.GUID), _
												 schEquipBilledOneTime.TableName, schEquipBilledOneTime.Fn(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID), False, Nothing, False))

					' Group by all the fields that we are not summing
					sbSql.Append(CreateGroupByClause(Me.ViewFields, databaseType, Nothing))

					'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
					' Return the full sql statement
					'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

					Return sbSql.ToString

				End Get
			End Property

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Create an accessor to access the fields
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Default Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName = True Then
						' The prefix comes from ViewName, so renaming the view also changes the
						' qualified names, for example "BillSummaryOfOneTimeCharges.Fiscal_Year".
						Return Me.ViewName & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' This method assigns m_DbFields itself as well as returning it. An override must
			''' leave m_DbFields holding the collection it returns.
			''' </summary>
			Protected Overridable Function GetFields() As DBFieldCollection
				Dim schEquipBilledHistory As New BilledHistory()
				Dim schBillingCyclePlan As New BillingCyclePlan
				Dim schEquipBilledOneTime As New EquipmentServiceBilledOneTime

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Create the fully built field collection
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				m_DbFields = New DBFieldCollection

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Add the sql function with the proper alias.
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				schEquipBilledHistory.DBFieldItem(BilledHistory.Fields.GUID).DataType = GetType(Integer)
				' Total_Bills counts the joined history GUIDs within each group of fiscal year,
				' period, equipment or service name and organization path.
				m_DbFields.Add(schEquipBilledHistory.DBFieldItem(BilledHistory.Fields.GUID), Fields.Total_Bills.ToString, DBField.SqlAggregateType.Count, Nothing, Nothing)

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Start with the Billing Cycle Plan
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				m_DbFields.Add(schEquipBilledHistory.DBFieldItem(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
				' The billing cycle plan's Sequence is exposed as Fiscal_Month.
				m_DbFields.Add(schBillingCyclePlan.DBFieldItem(BillingCyclePlan.Fields.Sequence), Fields.Fiscal_Month.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
				m_DbFields.Add(schBillingCyclePlan.DBFieldItem(BillingCyclePlan.Fields.From_Date), Fields.Billing_Period_Start_Date.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
				m_DbFields.Add(schBillingCyclePlan.DBFieldItem(BillingCyclePlan.Fields.To_Date), Fields.Billing_Period_End_Date.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Grouping terms - Equipment or Service, Organization
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				m_DbFields.Add(schEquipBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Equipment_or_Service_Name), Fields.Equipment_or_Service_Name.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
				m_DbFields.Add(schEquipBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Organization_Path), Fields.Organization_Path.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Add charges
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				m_DbFields.Add(schEquipBilledOneTime.DbFieldCharge, Fields.Total_One_Time_Charge.ToString, DBField.SqlAggregateType.Sum, Nothing, Nothing)
				' A literal 0 is used for the recurring total. This keeps the column names and
				' order the same as in BillSummaryOfRecurringCharges, which puts 0 in
				' Total_One_Time_Charge instead. IncludeTableNameWhenBuildingTextForDbView is
				' False so the constant is written without a table prefix. Change both views
				' together.
				m_DbFields.Add(New DBField(String.Empty, "0", False, GetType(Decimal), 0, DbFieldDefault.NoDefault, Nothing, Fields.Total_Recurring_Charge.ToString, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing) With {.IncludeTableNameWhenBuildingTextForDbView = False})
				' Quantity is summed over the same groups as the charge, so Total_Quantity and
				' Total_One_Time_Charge always cover the same rows.
				m_DbFields.Add(schEquipBilledOneTime.DBFieldItem(EquipmentServiceBilledOneTime.Fields.Quantity), Fields.Total_Quantity.ToString, DBField.SqlAggregateType.Sum, Nothing, Nothing)

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Return a fully built collection of all the fields in this view
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				Return m_DbFields
			End Function
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Return a fully built collection of all the fields in this view
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' The field collection is built once per instance and reused on later calls.
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Return a field object based on the field name.
			' FieldName is the name of the Enum indicating the field you want.
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
				Get
					If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields

					' The lookup is by the enum name. This works only because every alias in
					' GetFields is Fields.X.ToString.
					Return m_DbFields(whichField.ToString)
				End Get
			End Property

			Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					Return "BillSummaryOfOneTimeCharges"
				End Get
			End Property

			Public Enum Fields
			    Total_Bills
			    Fiscal_Year
			    Fiscal_Month
			    Billing_Period_Start_Date
			    Billing_Period_End_Date
			    Equipment_or_Service_Name
			    Organization_Path
			    Total_One_Time_Charge
			    Total_Recurring_Charge
			    Total_Quantity
			End Enum
		End Class

		Partial Public Class BillSummaryOfRecurringCharges
			Implements IClsDatabaseView, IClsDataDefinition

			Sub New()
				MyBase.New()
			End Sub

			Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim retVal As New MetaSchemaProperties

				retVal.ActionClass.Add("BillingAccount")

				' We don't want this view opened by itself. Always pull this in conjuction with another view that
				' consolidates the fact that the location if it moves is accounted for over time.
				retVal.ActionClass.Add("BillingReportTemplate")

				Return retVal
			End Function

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Create the actual view that we want to see when we open a view
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					Dim schEquipBilledHistory As New BilledHistory()
					Dim schBillingCyclePlan As New BillingCyclePlan
					Dim schEquipBilledRecurring As New EquipmentServiceBilledRecurring
					Dim sbSql As New StringBuilder(1024)

					' The select clause is generated from ViewFields, so the column order follows
					' GetFields. The GROUP BY appended below is built from the same collection.
					sbSql.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
					sbSql.Append(FROM)


					'We are interested in summarizing the data by billing cycle plan, based on a specific criteria.
					' - Start with the Equipment Billed History table. It holds a column that ties us into the
					'   billing cycle that this particular historical information is being billed in.
					'   It also holds a primary key that ties this historical information to all related table data
					sbSql.Append( _
						SQLInnerJoin(schEquipBilledHistory.TableName, schEquipBilledHistory.Fn(BilledHistory.Fields.BillingCyclePlanGUID), _
												 schBillingCyclePlan.TableName, schBillingCyclePlan.Fn(BillingCyclePlan.Fields.GUID), True, Nothing, False))
					sbSql.Append( _
						SQLInnerJoin(schEquipBilledHistory.TableName, schEquipBilledHistory.Fn(BilledHistory.Fields.GUID), _
												 schEquipBilledRecurring.TableName, schEquipBilledRecurring.Fn(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID), False, Nothing, False))

					' Group by all the fields that we are not summing
					sbSql.Append(CreateGroupByClause(Me.ViewFields, databaseType, Nothing))

					'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
					' Return the full sql statement
					'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

					Return sbSql.ToString

				End Get
			End Property

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Create an accessor to access the fields
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Default Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName = True Then
						' The prefix comes from ViewName, so qualified names follow whatever
						' ViewName returns for this class.
						Return Me.ViewName & "." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' This method assigns m_DbFields itself as well as returning it. An override must
			''' leave m_DbFields holding the collection it returns.
			''' </summary>
			Protected Overridable Function GetFields() As DBFieldCollection
				Dim schEquipBilledHistory As New BilledHistory()
				Dim schBillingCyclePlan As New BillingCyclePlan
				Dim schEquipBilledRecurring As New EquipmentServiceBilledRecurring

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Create the fully built field collection
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				m_DbFields = New DBFieldCollection

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Add the sql function with the proper alias.
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				schEquipBilledHistory.DBFieldItem(BilledHistory.Fields.GUID).DataType = GetType(Integer)
				m_DbFields.Add(schEquipBilledHistory.DBFieldItem(BilledHistory.Fields.GUID), Fields.Total_Bills.ToString, DBField.SqlAggregateType.Count, Nothing, Nothing)

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Start with the Billing Cycle Plan
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				m_DbFields.Add(schEquipBilledHistory.DBFieldItem(BilledHistory.Fields.Fiscal_Year), Fields.Fiscal_Year.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
				' The billing cycle plan's Sequence is exposed as Fiscal_Month.
				m_DbFields.Add(schBillingCyclePlan.DBFieldItem(BillingCyclePlan.Fields.Sequence), Fields.Fiscal_Month.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
				m_DbFields.Add(schBillingCyclePlan.DBFieldItem(BillingCyclePlan.Fields.From_Date), Fields.Billing_Period_Start_Date.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
				m_DbFields.Add(schBillingCyclePlan.DBFieldItem(BillingCyclePlan.Fields.To_Date), Fields.Billing_Period_End_Date.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Grouping terms - Equipment or Service, Organization
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				m_DbFields.Add(schEquipBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Equipment_or_Service_Name), Fields.Equipment_or_Service_Name.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)
				m_DbFields.Add(schEquipBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Organization_Path), Fields.Organization_Path.ToString, DBField.SqlAggregateType.GroupBy, Nothing, Nothing)

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Add charges
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				m_DbFields.Add(New DBField(String.Empty, "0", False, GetType(Decimal), 0, DbFieldDefault.NoDefault, Nothing, Fields.Total_One_Time_Charge.ToString, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing) With {.IncludeTableNameWhenBuildingTextForDbView = False})
				m_DbFields.Add(schEquipBilledRecurring.DbFieldCharge, Fields.Total_Recurring_Charge.ToString, DBField.SqlAggregateType.Sum, Nothing, Nothing)
				' Quantity is summed over the same groups as the charge, so Total_Quantity and
				' Total_Recurring_Charge always cover the same rows.
				m_DbFields.Add(schEquipBilledRecurring.DBFieldItem(EquipmentServiceBilledRecurring.Fields.Quantity), Fields.Total_Quantity.ToString, DBField.SqlAggregateType.Sum, Nothing, Nothing)

				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				' Return a fully built collection of all the fields in this view
				''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
				Return m_DbFields
			End Function

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Return a fully built collection of all the fields in this view
			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' The field collection is built once per instance and reused on later calls.
					If m_DbFields Is Nothing Then m_DbFields = GetFields()
					Return m_DbFields
				End Get
			End Property

			Public Enum Fields
			    Total_Bills
			    Fiscal_Year
			    Fiscal_Month
			    Billing_Period_Start_Date
			    Billing_Period_End_Date
			    Equipment_or_Service_Name
			    Organization_Path
			    Total_One_Time_Charge
			    Total_Recurring_Charge
			    Total_Quantity
			End Enum
		End Class


	End Class

End Namespace
