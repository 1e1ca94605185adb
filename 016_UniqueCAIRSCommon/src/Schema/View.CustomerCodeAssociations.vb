Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	''' <description>
	''' OnDemand View
	''' </description> 
	Partial Public Class CustomerCodeBilledAssignmentAssocEditView
		''' <exclude />
		Implements IClsDatabaseView, IClsDataDefinition

		Private Function GetFields() As DBFieldCollection
			Dim SelOnDemand As New QuerySchema
			Dim OnDemandFields As New DBFieldCollection
			' Each field is keyed by its Fields enum name. ViewFieldItem looks fields up by
			' whichField.ToString, so the key given here must match the enum member exactly.
			OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.GUID), Fields.GUID.ToString)
			OnDemandFields.Add(SelOnDemand.ConfiguredItem(BilledAssignment.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
			OnDemandFields.Add(SelOnDemand.ConfiguredItem(BilledAssignment.Fields.Item_Type), Fields.Item_Type.ToString)
			OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.SiteGUID), Fields.SiteGUID.ToString)
			OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
			Dim Org_field As DBField = OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
			SetOrgGuidProperties(Org_field)
			' This uses AddWithoutRelationship instead of Add, as does the next line. The two
			' foreign keys sit in the view as plain GUID columns.
			OnDemandFields.AddWithoutRelationship(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID), Fields.CustomerCodeGUID.ToString)
			OnDemandFields.AddWithoutRelationship(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID), Fields.BilledAssignmentGUID.ToString)
			OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
			OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString)
			OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Configured_Customer_Code_Miscellaneous_1), Fields.Configured_Customer_Code_Miscellaneous_1.ToString)
			OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Configured_Customer_Code_Miscellaneous_2), Fields.Configured_Customer_Code_Miscellaneous_2.ToString)
			OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Configured_Customer_Code_Miscellaneous_3), Fields.Configured_Customer_Code_Miscellaneous_3.ToString)
			OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Configured_Customer_Code_Miscellaneous_4), Fields.Configured_Customer_Code_Miscellaneous_4.ToString)
			OnDemandFields.Add(SelOnDemand.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Configured_Customer_Code_Miscellaneous_5), Fields.Configured_Customer_Code_Miscellaneous_5.ToString)

			Return OnDemandFields

		End Function

		Private Sub SetOrgGuidProperties(fldOrg As DBField)
		End Sub

		''' <exclude />
		Public ReadOnly Property CreateViewSelectQueryText( _
		 ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim qs As New QuerySchema

				' 1024 is only the starting capacity. The builder grows if the select clause and
				' joins run longer.
				Dim qb As New System.Text.StringBuilder(1024)
				qb.Append(View.CreateSelectClause(ViewFields, databaseType))
				qb.Append(View.FROM)

				Dim join As New DAOSqlJoin(qb)
				' This is an inner join, so an association row whose BilledAssignmentGUID matches
				' no configured item drops out of the view. The Item_Number_or_Name and Item_Type
				' fields depend on this join.
				join.AddInnerJoin(qs.Assoc.TableName, qs.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID), qs.ConfiguredItem.TableName, qs.ConfiguredItem.Fn(BilledAssignment.Fields.GUID))
				Return qb.ToString
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property Fn( _
		 ByVal whichField As Fields, _
		 Optional ByVal includeViewName As Boolean = False) As String _

			Get
				' With includeViewName the result is qualified by the view name, for example
				' "CustomerCodeBilledAssignmentAssocEditView.GUID". Otherwise it is just "GUID".
				If includeViewName = True Then
					Return "CustomerCodeBilledAssignmentAssocEditView." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				' The field list is built on first access and then reused for the life of this
				' instance.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewFieldItem( _
		 ByVal whichField As Fields) As DBField
			Get
				' determine if there are any defined fields, if not create them
				If IsNothing(m_DbFields) Then
					' This goes through ViewFields so that the same lazy build fills m_DbFields.
					m_DbFields = ViewFields
				End If

				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
	End Class


	''' <description>
	''' Use this to retrieve the Name/Path Info for the Organization DefaultDbField, 
	''' when using an ASSOC Object
	''' </description> 
	Partial Public Class CustomerCodeOrganizationAssocEditView
		''' <exclude />
		Implements IClsDatabaseView, IClsDataDefinition

		''' <summary>
		''' The action classes listed here are the only meta properties this view returns.
		''' </summary>
		Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim meta As New DBSchema.MetaSchemaProperties
			meta.ActionClass.Add("BillingAccount")
			meta.ActionClass.Add("BillingCustomerCode")
			meta.ActionClass.Add("Organization")
			Return meta
		End Function

		Private Function GetFields() As DBFieldCollection

			Dim qs As New QuerySchema
			Dim DbFields As New DBFieldCollection

			DbFields.Add(qs.Assoc(CustomerCodeOrganizationAssoc.Fields.GUID), Fields.GUID.ToString)
			DbFields.Add(qs.Assoc(CustomerCodeOrganizationAssoc.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)

			DbFields.Add(qs.Assoc(CustomerCodeOrganizationAssoc.Fields.CustomerCodeGUID), Fields.CustomerCodeGUID.ToString)

			' Name and path come from OrgData through the inner join on OrganizationGUID.
			DbFields.Add(qs.Path(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
			DbFields.Add(qs.Path(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString)

			Return DbFields

		End Function


		''' <exclude />
		Public ReadOnly Property CreateViewSelectQueryText( _
		 ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim qs As New QuerySchema

				Dim qb As New System.Text.StringBuilder(1024)
				qb.Append(View.CreateSelectClause(ViewFields, databaseType))
				qb.Append(View.FROM)

				Dim join As New DAOSqlJoin(qb)
				' This is an inner join, so an association whose OrganizationGUID has no OrgData
				' row is left out. Organization_Name and Organization_Path are therefore present
				' on every row that is returned.
				join.AddInnerJoin( _
				  qs.Assoc.TableName, qs.Assoc.Fn(CustomerCodeOrganizationAssoc.Fields.OrganizationGUID), _
				  qs.Path.TableName, qs.Path.Fn(OrgData.Fields.GUID))

				Return qb.ToString
			End Get
		End Property
		''' <exclude />
		Public ReadOnly Property Fn( _
		 ByVal whichField As Fields, _
		 Optional ByVal includeViewName As Boolean = False) As String _

			Get
				If includeViewName = True Then
					Return "CustomerCodeOrganizationAssocEditView." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewFieldItem( _
		 ByVal whichField As Fields) As DBField
			Get
				' determine if there are any defined fields, if not create them
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If

				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim vueLookup As New View.CustomerCodeOrganizationAssocEditView
			' The key column is OrganizationGUID, not the association's own GUID. The display text
			' is a SQL expression that joins name and path with '+', so a name of "Ops" and a path
			' of "HQ/Ops" display as "Ops ~~~ HQ/Ops". If either column is NULL, '+' makes the
			' whole expression NULL.
			Return New DBField.SchemaRelationship(vueLookup, CustomerCodeOrganizationAssocEditView.Fields.OrganizationGUID.ToString(), CustomerCodeOrganizationAssocEditView.Fields.Organization_Name.ToString & " + ' ~~~ ' + " & CustomerCodeOrganizationAssocEditView.Fields.Organization_Path.ToString, CustomerCodeOrganizationAssocEditView.Fields.Organization_Name.ToString)
		End Function

		Public Enum Fields
		    GUID
		    OrganizationGUID
		    CustomerCodeGUID
		    Organization_Name
		    Organization_Path
		End Enum
	End Class

	''' <exclude/>
	Partial Public Class BillingAccountByFiscalYearDropdown
		''' <exclude />
		Implements IClsDatabaseView, IClsDataDefinition

		Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim meta As New DBSchema.MetaSchemaProperties
			meta.ActionClass.Add("BillingAccount")
			meta.ActionClass.Add("BillingCustomerCode")
			meta.ActionClass.Add("BillingFiscalYear")
			Return meta
		End Function
		Private Function GetFields() As DBFieldCollection
			Dim qs As New QuerySchema
			Dim fieldList As New DBFieldCollection

			fieldList.Add(qs.Account.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString)
			fieldList.Add(qs.Account.DBFieldItem(BillingAccount.Fields.FiscalYearGUID), Fields.FiscalYearGUID.ToString)

			fieldList.Add(qs.Account.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
			' This column comes from the fiscal year table through a left outer join. It is NULL
			' for an account with no matching fiscal year.
			fieldList.Add(qs.FiscalYear(BillingFiscalYear.Fields.Fiscal_Year_Name), Fields.Fiscal_Year_Name.ToString)

			Return fieldList

		End Function

		''' <exclude />
		Public ReadOnly Property CreateViewSelectQueryText( _
		 ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim qs As New QuerySchema

				Dim qb As New System.Text.StringBuilder(1024)
				qb.Append(View.CreateSelectClause(ViewFields, databaseType))
				qb.Append(View.FROM)

				Dim join As New DAOSqlJoin(qb)
				' A left outer join keeps every billing account, including accounts whose
				' FiscalYearGUID is empty or points to no fiscal year.
				join.AddLeftOuterJoin(qs.Account.TableName, qs.Account.Fn(BillingAccount.Fields.FiscalYearGUID), _
					qs.FiscalYear.TableName, qs.FiscalYear.Fn(BillingFiscalYear.Fields.GUID))


				Return qb.ToString
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property Fn( _
		 ByVal whichField As BillingAccountByFiscalYearDropdown.Fields, _
		 Optional ByVal includeViewName As Boolean = False) As String _

			Get
				If includeViewName Then
					Return "BillingAccountByFiscalYearDropdown." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
		''' <exclude />
		Public ReadOnly Property ViewFieldItem( _
		  ByVal whichField As BillingAccountByFiscalYearDropdown.Fields) As DBField
			Get
				' determine if there are any defined fields, if not create them
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If

				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property
		Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim vueLookup As New View.BillingAccountByFiscalYearDropdown
			' Lookups key on the account GUID and show Account_Number. Fiscal_Year_Name is
			' supplied as the last argument, and it can be NULL because of the left outer join.
			Dim SchemaRel As New DBField.SchemaRelationship(vueLookup, BillingAccountByFiscalYearDropdown.Fields.GUID.ToString, _
																													 BillingAccountByFiscalYearDropdown.Fields.Account_Number.ToString, BillingAccountByFiscalYearDropdown.Fields.Fiscal_Year_Name.ToString)


			Return SchemaRel
		End Function
	End Class

	Partial Public Class CustomerCodeEnhancedBilledAssignmentSearch
		''' <exclude />
		Implements IClsDatabaseView, IClsDataDefinition

		Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim meta As New DBSchema.MetaSchemaProperties
			meta.ActionClass.Add("BillingAccount")
			meta.ActionClass.Add("BillingCustomerCode")
			Return meta
		End Function

		Private Function GetFields() As DBFieldCollection
			Dim qs As New QuerySchema

			Dim fieldList As New DBFieldCollection
			fieldList.Add(qs.BilledAssignment(BilledAssignment.Fields.GUID), Fields.GUID.ToString)
			fieldList.Add(qs.BilledAssignment(BilledAssignment.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
			fieldList.Add(qs.BilledAssignment(BilledAssignment.Fields.Item_Type), Fields.Item_Type.ToString)
			fieldList.Add(qs.BilledAssignment(BilledAssignment.Fields.Delete_Date), Fields.Delete_Date.ToString)

			' CustomerCodeGUID is added without a relationship. Customer_Code on the next line
			' carries the readable value.
			fieldList.AddWithoutRelationship(qs.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID), Fields.CustomerCodeGUID.ToString)
			fieldList.Add(qs.Code(BillingCustomerCode.Fields.Customer_Code), Fields.Customer_Code.ToString)
			fieldList.Add(qs.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
			fieldList.Add(qs.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString)
			fieldList.Add(qs.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Configured_Customer_Code_Miscellaneous_1), Fields.Configured_Customer_Code_Miscellaneous_1.ToString)
			fieldList.Add(qs.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Configured_Customer_Code_Miscellaneous_2), Fields.Configured_Customer_Code_Miscellaneous_2.ToString)
			fieldList.Add(qs.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Configured_Customer_Code_Miscellaneous_3), Fields.Configured_Customer_Code_Miscellaneous_3.ToString)
			fieldList.Add(qs.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Configured_Customer_Code_Miscellaneous_4), Fields.Configured_Customer_Code_Miscellaneous_4.ToString)
			fieldList.Add(qs.Assoc(CustomerCodeBilledAssignmentAssoc.Fields.Configured_Customer_Code_Miscellaneous_5), Fields.Configured_Customer_Code_Miscellaneous_5.ToString)


			Return fieldList

		End Function

		''' <exclude />
		Public ReadOnly Property CreateViewSelectQueryText( _
		 ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim qs As New QuerySchema

				Dim qb As New System.Text.StringBuilder(1024)
				qb.Append(View.CreateSelectClause(ViewFields, databaseType))
				qb.Append(View.FROM)

				Dim join As New DAOSqlJoin(qb)
				' The billed assignment table drives this view. An assignment with no customer
				' code association still appears, with NULL association fields. An assignment that
				' has several association rows appears once per row.
				join.AddLeftOuterJoin(qs.BilledAssignment.TableName, qs.BilledAssignment.Fn(BilledAssignment.Fields.GUID), _
					qs.Assoc.TableName, qs.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID))

				' This join chains from the association table, so Customer_Code is NULL both when
				' no association exists and when its CustomerCodeGUID matches no customer code.
				join.AddLeftOuterJoin(qs.Assoc.TableName, qs.Assoc.Fn(CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID), _
					qs.Code.TableName, qs.Code.Fn(BillingCustomerCode.Fields.GUID), False)

				Return qb.ToString
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property Fn( _
		 ByVal whichField As Fields, _
		 Optional ByVal includeViewName As Boolean = False) As String _

			Get
				If includeViewName Then
					Return "CustomerCodeEnhancedBilledAssignmentSearch." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
		''' <exclude />
		Public ReadOnly Property ViewFieldItem( _
		  ByVal whichField As Fields) As DBField
			Get
				' determine if there are any defined fields, if not create them
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If

				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

		Public Enum Fields
		    GUID
		    Item_Number_or_Name
		    Item_Type
		    Delete_Date
		    CustomerCodeGUID
		    Customer_Code
		    Billing_Start_Date
		    Billing_End_Date
		    Configured_Customer_Code_Miscellaneous_1
		    Configured_Customer_Code_Miscellaneous_2
		    Configured_Customer_Code_Miscellaneous_3
		    Configured_Customer_Code_Miscellaneous_4
		    Configured_Customer_Code_Miscellaneous_5
		    BilledAssignmentGUID
		    CurrentRelatedGUID
		    NumberTypeCode
		    AssignedEndTime
		End Enum
	End Class

	Partial Public Class CustomerCodeTCORelationship
		''' <exclude />
		Implements IClsDatabaseView, IClsDataDefinition

		Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim meta As New DBSchema.MetaSchemaProperties
			meta.ActionClass.Add("BillingAccount")
			meta.ActionClass.Add("BillingCustomerCode")
			Return meta
		End Function

		Private Function GetFields() As DBFieldCollection
			Dim qs As New QuerySchema

			Dim fieldList As New DBFieldCollection
			' The GUID columns here use AddWithoutRelationship. The readable values come from the
			' TCO and subscriber fields below.
			fieldList.AddWithoutRelationship(qs.CustomerAssoc(TCOCustomerCodeAssoc.Fields.TCOGUID), Fields.TCOGUID.ToString)
			fieldList.AddWithoutRelationship(qs.CustomerAssoc(TCOCustomerCodeAssoc.Fields.CustomerCodeGUID), Fields.CustomerCodeGUID.ToString)
			fieldList.AddWithoutRelationship(qs.SubAssoc(TCOSubscribers.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
			fieldList.Add(qs.TCO(TCOMain.Fields.Telephone_Control_Officer_Group), Fields.Telephone_Control_Officer_Group.ToString)

			fieldList.Add(qs.Subscriber(SubscriberMain.Fields.Email_Address), Fields.Email_Address.ToString)
			fieldList.Add(qs.Subscriber(SubscriberMain.Fields.Contact_Phone_Number), Fields.Contact_Phone_Number.ToString)
			fieldList.Add(qs.Subscriber(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString)
			fieldList.Add(qs.Subscriber(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString)
			fieldList.Add(qs.Subscriber(SubscriberMain.Fields.Rank), Fields.Rank.ToString)

			Return fieldList

		End Function

		''' <exclude />
		Public ReadOnly Property CreateViewSelectQueryText( _
		 ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim qs As New QuerySchema

				Dim qb As New System.Text.StringBuilder(1024)
				qb.Append(View.CreateSelectClause(ViewFields, databaseType))
				qb.Append(View.FROM)

				Dim join As New DAOSqlJoin(qb)
				' This is an inner join, so an association whose TCOGUID has no TCO row is
				' dropped. Telephone_Control_Officer_Group is present on every row.
				join.AddInnerJoin(qs.CustomerAssoc.TableName, qs.CustomerAssoc.Fn(TCOCustomerCodeAssoc.Fields.TCOGUID), _
					qs.TCO.TableName, qs.TCO.Fn(TCOMain.Fields.GUID))
				' Subscribers are left-joined, so a TCO with no subscribers still returns one row
				' with NULL contact fields. A TCO with several subscribers returns one row per
				' subscriber.
				join.AddLeftOuterJoin(qs.TCO.TableName, qs.TCO.Fn(TCOMain.Fields.GUID), _
					qs.SubAssoc.TableName, qs.SubAssoc.Fn(TCOSubscribers.Fields.TCOGUID), False)
				' This join chains from the TCO subscriber table. A link row whose SubscriberGUID
				' matches no subscriber keeps its SubscriberGUID but has NULL name, rank, email
				' and phone.
				join.AddLeftOuterJoin(qs.SubAssoc.TableName, qs.SubAssoc.Fn(TCOSubscribers.Fields.SubscriberGUID), _
			  qs.Subscriber.TableName, qs.Subscriber.Fn(SubscriberMain.Fields.GUID), False)

				Return qb.ToString
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property Fn( _
		 ByVal whichField As Fields, _
		 Optional ByVal includeViewName As Boolean = False) As String _

			Get
				If includeViewName Then
					Return "CustomerCodeTCORelationship." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
		''' <exclude />
		Public ReadOnly Property ViewFieldItem( _
		  ByVal whichField As Fields) As DBField
			Get
				' determine if there are any defined fields, if not create them
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields
				End If

				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <exclude />
		Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

		Public Enum Fields
		    TCOGUID
		    CustomerCodeGUID
		    SubscriberGUID
		    Telephone_Control_Officer_Group
		    Email_Address
		    Contact_Phone_Number
		    First_Name
		    Last_Name
		    Rank
		    TCORelationshipGUID
		    SubscriberRelationshipGUID
		End Enum
	End Class


	''' <description>
	''' OnDemand View
	''' </description> 
	Partial Public Class VendorImportCallDetailAll
		''' <exclude />
		Implements IClsDatabaseView, IClsDataDefinition

		Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim meta As New DBSchema.MetaSchemaProperties
			meta.ActionClass.Add("Vendor")
			meta.ActionClass.Add("VendorInvoice")
			meta.ActionClass.Add("BillingAccount") ' shares view with unbilled
			Return meta
		End Function

		''' <summary>
		''' The fields are taken entirely from GetFields_Unbilled, so any change there also changes
		''' this view.
		''' </summary>
		Friend Shared Function GetFields() As DBFieldCollection
			Return GetFields_Unbilled(New QuerySchema)
		End Function
	End Class

End Class

End Namespace
