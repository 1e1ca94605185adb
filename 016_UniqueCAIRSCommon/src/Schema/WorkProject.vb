' Describes the work project table to the schema layer: its columns with their types, sizes,
' lookups and help text, plus the unique constraints, foreign keys and indexes to build on a
' DataSet. The Fields enum names every column, and GetFields turns each member into a DBField that
' DBFields caches in m_DbFields on first use. DBFieldItem and Fn map an enum member back to its
' DBField and column name, and the constraint, index and relationship methods all go through Fn.
' Shared helpers let other tables point a foreign key or lookup at this table's GUID column, and
' GetChanges lists earlier names of the order number column.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class WorkProject
		Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsChangedSchema, IClsAccountUserSchema

		''' <summary>
		''' Builds a new MetaSchemaProperties on every call and adds "WorkOrder" to its ActionClass
		''' list before returning it.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim MetaProps As New MetaSchemaProperties
			MetaProps.ActionClass.Add("WorkOrder")
			Return MetaProps
		End Function

		''' <summary>
		''' Each member name becomes a column name through ToString in GetFields and is looked up
		''' the same way in DBFieldItem, so a member and its DBField must keep the same name;
		''' renaming a member renames the column the rest of the class looks for.
		''' </summary>
		Public Enum Fields
			GUID
			General_Order_Number
			SiteGUID
			Description
			CreatedByUserGUID
			BuildingGUID
			SwitchGUID
			OrganizationGUID
			SubscriberGUID
			TCOGuid
			AccountGUID
			Alternate_Project_Name
			Contact_Name
			Contact_Phone
			Notes
			Project_Open_Date
			Project_Close_Date

			'CPM Package Info
			Package_Name
			Package_Action
			Package_Type

			'Extended Fields
			Component_Name

			General_Order_Miscellaneous_1
			General_Order_Miscellaneous_2
			General_Order_Miscellaneous_3
			General_Order_Miscellaneous_4
			General_Order_Miscellaneous_5


			General_Order_Miscellaneous_6
			General_Order_Miscellaneous_7
			General_Order_Miscellaneous_8
			General_Order_Miscellaneous_9
			General_Order_Miscellaneous_10

			General_Order_Date_1
			General_Order_Date_2
			General_Order_Date_3
			General_Order_Date_4
			General_Order_Date_5

			DefaultFSL
			DefaultManagerGUID
			EnteredBy_SubscribersGUID
			ExpediteOrder
			NeedCompletedBy
			OrderGUID
			ProjectTCOSubscribersGUID
			RequestorMainGUID
			TroubleticketNumber
			CurrentStatusGUID
		End Enum
		''' <summary>
		''' Records that both Project_Number and Request_Number are older names of the column now
		''' named by Fields.General_Order_Number, each paired with a DateTime; the list is rebuilt
		''' on every call.
		''' </summary>
		Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			Dim OldList As New List(Of Utility.ChangeSchemaItem)

			Dim C As Utility.ChangeSchemaItem
			C = New Utility.ChangeSchemaItem("Project_Number", Fields.General_Order_Number.ToString, New DateTime(2009, 4, 3))
			OldList.Add(C)
			C = New Utility.ChangeSchemaItem("Request_Number", Fields.General_Order_Number.ToString, New DateTime(2012, 8, 23))
			OldList.Add(C)
			Return OldList
		End Function


		''' <summary>
		''' Holds the field collection once GetFields has built it; it stays Nothing until DBFields
		''' is first read.
		''' </summary>
		Private m_DbFields As DBFieldCollection

		'===================================================================================================================
		'	Schema (Do not change this code)
		'===================================================================================================================
		Public ReadOnly Property TableName() As String Implements IClsAccountUserSchema.TableName, Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				' Both the account-user and data-definition interfaces get their table name from
				' this single property, which returns TblName.
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Adds one DBField per Fields member, in the same order as the enum, and returns the
		''' collection it also left in m_DbFields.
		''' </summary>
		Private Function GetFields() As DBFieldCollection 'Fields
			' The field is assigned before any entry is added because the building filter below
			' calls Fn, which reads DBFields; with m_DbFields already set, that read returns this
			' partly built collection instead of starting GetFields again.
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGUID))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Number.ToString, True, GetType(String), 35, DbFieldDefault.NotSet, Nothing, Nothing, DBField.SqlAggregateType.NotSet, "Defines the Project Number for the selected Work Order.", False))
			m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid), , , Site.GUIDRelationship, , , "Identifies the Site associated with the selected project."))
			m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "Provides a Description for the selected project."))
			m_DbFields.Add(New DBField(TableName, Fields.CreatedByUserGUID.ToString, False, GetType(System.Guid), , , UserLookup.GUIDRelationship("Created_By"), , , "Identifies the User who created the project - This value is empty if a subscriber created the project.", , , True))

			' Fn(Fields.SiteGUID) can resolve here only because the SiteGUID entry was added
			' above; moving this block ahead of it would leave the lookup with no field to find.
			' The filter names SiteGUID with type AllFieldsPresent and carries Building's
			' relationship as its secondary relationship.
			Dim BuildingFnkFilter1 As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, New String() {Fn(Fields.SiteGUID)})
			BuildingFnkFilter1.SecondarySchemaRelationship = Building.GUIDRelationship(True)
			' BuildingGUID looks up through BuildingSiteView rather than Building itself, and is
			' given the SiteGUID filter built above.
			m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, False, GetType(System.Guid), , , View.BuildingSiteView.GUIDRelationship, , , "Identifies the Building", False, , False, BuildingFnkFilter1))

			m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(System.Guid), , , Switch.GUIDRelationship, , , "The switch that is related to this project."))
			m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , , OrgData.GUIDRelationship("Organization_Name"), , , "The organization that is associated with this project."))
			' The subscriber column is given a DropdownSubscriber object in addition to its
			' SubscriberMain relationship.
			m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), , , SubscriberMain.GUIDRelationship, , , "This is the subscriber that this project relates to.  This is the subscriber that created the project only if the CreatedByUserGUID is null.", , New SetMain.DropdownSubscriber))
			m_DbFields.Add(New DBField(TableName, Fields.TCOGuid.ToString, False, GetType(System.Guid), , , TCOMain.GUIDRelationship("TCO"), , , "Identifies the TCO that this project relates to.  If the SubcriberGUID is null and the CreatedByUserGUID is null then this is the TCO that created this project."))
			' The account dropdown is constructed with this WorkProject instance, unlike the
			' subscriber dropdown above, which takes no argument.
			m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(System.Guid), , , BillingAccount.GUIDRelationship(True), , , "The account related to this project.", , New SetMain.DropdownAccountNumber(Me)))
			m_DbFields.Add(New DBField(TableName, Fields.Alternate_Project_Name.ToString, False, GetType(String), 35, , , , , "Another name for this project."))
			m_DbFields.Add(New DBField(TableName, Fields.Contact_Name.ToString, False, GetType(String), 50, , , , , "The name of the contact for this project."))
			m_DbFields.Add(New DBField(TableName, Fields.Contact_Phone.ToString, False, GetType(String), 50, , , , , "The phone number of the contact for this project."))
			m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(String), , , , , , "Additional notes about this project."))
			m_DbFields.Add(New DBField(TableName, Fields.Project_Open_Date.ToString, True, GetType(System.DateTime), , , , , , "The date that the project was opened."))
			m_DbFields.Add(New DBField(TableName, Fields.Project_Close_Date.ToString, False, GetType(System.DateTime), , , , , , "The date that the project was closed."))

			'CPM Package info
			m_DbFields.Add(New DBField(TableName, Fields.Package_Name.ToString, False, GetType(String), , , , , , "The name of the original configuration package."))
			m_DbFields.Add(New DBField(TableName, Fields.Package_Action.ToString, False, GetType(String), , , , , , "Defines if this work package is New, Change or Disconnect."))
			m_DbFields.Add(New DBField(TableName, Fields.Package_Type.ToString, False, GetType(String), , , , , , "Defines the type of package, Set, Circuit, Cell Phone, etc."))

			'Extended Fields
			m_DbFields.Add(New DBField(TableName, Fields.Component_Name.ToString, False, GetType(String), , , , , , "Component Name related to this general order."))
			' All ten miscellaneous text columns share the same 200-character size.
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Miscellaneous_1.ToString, False, GetType(String), 200, , , , , "Miscellaneous text field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Miscellaneous_2.ToString, False, GetType(String), 200, , , , , "Miscellaneous text field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Miscellaneous_3.ToString, False, GetType(String), 200, , , , , "Miscellaneous text field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Miscellaneous_4.ToString, False, GetType(String), 200, , , , , "Miscellaneous text field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Miscellaneous_5.ToString, False, GetType(String), 200, , , , , "Miscellaneous text field for extra information related to this general order."))


			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Miscellaneous_6.ToString, False, GetType(String), 200, , , , , "Miscellaneous text field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Miscellaneous_7.ToString, False, GetType(String), 200, , , , , "Miscellaneous text field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Miscellaneous_8.ToString, False, GetType(String), 200, , , , , "Miscellaneous text field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Miscellaneous_9.ToString, False, GetType(String), 200, , , , , "Miscellaneous text field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Miscellaneous_10.ToString, False, GetType(String), 200, , , , , "Miscellaneous text field for extra information related to this general order."))

			' The five extra date columns carry no size argument, like the other DateTime columns.
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Date_1.ToString, False, GetType(DateTime), , , , , , "Miscellaneous date field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Date_2.ToString, False, GetType(DateTime), , , , , , "Miscellaneous date field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Date_3.ToString, False, GetType(DateTime), , , , , , "Miscellaneous date field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Date_4.ToString, False, GetType(DateTime), , , , , , "Miscellaneous date field for extra information related to this general order."))
			m_DbFields.Add(New DBField(TableName, Fields.General_Order_Date_5.ToString, False, GetType(DateTime), , , , , , "Miscellaneous date field for extra information related to this general order."))
			' From here on the GUID columns are declared without a SchemaRelationship argument, so
			' no lookup is attached to them in this definition.
			m_DbFields.Add(New DBField(TableName, Fields.DefaultFSL.ToString, False, GetType(String), 50, , , , , "The default FSL of the project."))
			m_DbFields.Add(New DBField(TableName, Fields.DefaultManagerGUID.ToString, False, GetType(Guid), , , , , , "The default manager of the project."))
			m_DbFields.Add(New DBField(TableName, Fields.EnteredBy_SubscribersGUID.ToString, False, GetType(Guid), , , , , , "The subscriber who entered the project."))
			m_DbFields.Add(New DBField(TableName, Fields.ExpediteOrder.ToString, False, GetType(Boolean), , , , , , "Whether the orders of the project are expedited."))
			m_DbFields.Add(New DBField(TableName, Fields.NeedCompletedBy.ToString, False, GetType(Date), , , , , , "The date the project must be completed by."))
			m_DbFields.Add(New DBField(TableName, Fields.OrderGUID.ToString, False, GetType(Guid), , , , , , "The root order of the project."))
			m_DbFields.Add(New DBField(TableName, Fields.ProjectTCOSubscribersGUID.ToString, False, GetType(Guid), , , , , , "The TCO subscriber of the project."))
			m_DbFields.Add(New DBField(TableName, Fields.RequestorMainGUID.ToString, False, GetType(Guid), , , , , , "The requestor of the project."))
			m_DbFields.Add(New DBField(TableName, Fields.TroubleticketNumber.ToString, False, GetType(String), 50, , , , , "The trouble ticket number of the project."))
			m_DbFields.Add(New DBField(TableName, Fields.CurrentStatusGUID.ToString, False, GetType(Guid), , , , , , "The current status of the project."))
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				' Lazy build: the first read fills m_DbFields and later reads return the same
				' collection.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Composite unique key: the same General_Order_Number may appear under different sites
			' but only once per SiteGUID. dsNew must already contain this table, since
			' Tables(TableName) is used directly.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID), Fn(Fields.General_Order_Number)})
			' GUID gets its own single-column unique constraint alongside the composite one.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
		End Sub

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Building is the only relation here given explicit delete and update rules; the other
			' relate calls receive just the DataSet, table name and column name.
			Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID))
			Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID), System.Data.Rule.SetNull, System.Data.Rule.SetNull) 'So if top level *data is deleted, do not delete *Data_Extension
			OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID))
			SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID))
			BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID))
			Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID))
			TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Fields.TCOGuid))
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' Each lookup GUID and both project dates get a separate single-column non-unique
			' index; GUID and SiteGUID are not listed here because they already appear in the
			' unique constraints above.
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CreatedByUserGUID)})
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BuildingGUID)})
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID)})
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.OrganizationGUID)})
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SubscriberGUID)})
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.AccountGUID)})
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.TCOGuid)})
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Project_Open_Date)})
			CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Project_Close_Date)})
		End Sub
		''' <summary>
		''' Default property, so an instance indexed with a Fields member returns that member's
		''' DBField; it looks the field up by the member's ToString name in DBFields.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Returns the DBField's PermName, optionally prefixed with the table; for example
		''' Fn(Fields.SiteGUID, True) yields TableName &amp; ".SiteGUID" when PermName matches the
		''' member name.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Fn = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then Fn = TableName & "." & Fn
			End Get
		End Property

		' Returns the join of the field and the value for a given field
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			' Concatenates the qualified column, operator and value with nothing added between
			' them: SQLJoin(Fields.Notes, " = ", "'x'") gives TableName & ".Notes = 'x'", so
			' spacing and quoting must already be in the arguments.
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

		''' <summary>
		''' Fixed at True; nothing in this class varies it.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		''' <summary>
		''' Fixed help text describing the table as a whole, separate from the per-column
		''' descriptions given in GetFields.
		''' </summary>
		Public ReadOnly Property Description() As String
			Get
				Return "Defines a work order project.  Projects are used to create multiple work orders and associate orders with configuration packages."
			End Get
		End Property

		''' <summary>
		''' Shared helper that other schema classes call to point one of their columns at this
		''' table's GUID column.
		''' </summary>
		Friend Shared Sub RelateToWorkOrderProject(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_ProjectGUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
			' A throwaway instance is created only to read TableName and the GUID column name
			' through Fn.
			Dim o_work_order_project As New WorkProject
			' The caller chooses both the delete and update rules; p_ProjectGUIDFieldToRelate must
			' name an existing column in p_TableToRelate within p_dsNew.
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, o_work_order_project.TableName, p_ProjectGUIDFieldToRelate, o_work_order_project.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub

		''' <summary>
		''' Returns a lookup that links on GUID and shows General_Order_Number, with a fresh
		''' WorkProject instance given to each relationship.
		''' </summary>
		Friend Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
			Dim Rel As New DBField.SchemaRelationship(New WorkProject, Fields.GUID.ToString, New String() {Fields.General_Order_Number.ToString})
			' In Visual Basic, Nothing compares equal to String.Empty, so both the default Nothing
			' and an empty string leave CustomTranslatedFieldName unset.
			If p_customFieldName <> String.Empty Then Rel.CustomTranslatedFieldName = p_customFieldName
			Return Rel
		End Function
		''' <summary>
		''' These four properties give the account-user interface the column names for account,
		''' organization, site and subscriber, each read through Fn without the table prefix.
		''' </summary>
		Public ReadOnly Property FnBillingAccountGUID() As String Implements IClsAccountUserSchema.FnBillingAccountGUID
			Get
				Return Fn(Fields.AccountGUID)
			End Get
		End Property

		Public ReadOnly Property FnOrganizationGUID() As String Implements IClsAccountUserSchema.FnOrganizationGUID
			Get
				Return Fn(Fields.OrganizationGUID)
			End Get
		End Property

		Public ReadOnly Property FnSiteGUID() As String Implements IClsAccountUserSchema.FnSiteGUID
			Get
				Return Fn(Fields.SiteGUID)
			End Get
		End Property

		Public ReadOnly Property FnSubscriberGUID() As String Implements IClsAccountUserSchema.FnSubscriberGUID
			Get
				Return Fn(Fields.SubscriberGUID)
			End Get
		End Property
	End Class
End Namespace
