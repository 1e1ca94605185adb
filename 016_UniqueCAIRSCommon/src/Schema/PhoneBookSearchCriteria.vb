' Describes the columns of a phone book search criteria record. Each search input is an enum
' member whose attributes describe it, and GetFields builds a DBField for every member, keyed by
' the member's name. DBFields builds that collection on first read and keeps it in m_DbFields. The
' default property and Fn turn enum members into those entries or into column names. The
' IClsDatabaseSchema methods work on a DataSet that must already hold a table named TableName, and
' here only the GUID column gets a constraint.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.Data.SqlTypes
Imports Unique.CAIRS.Common.Schema.View
Namespace Schema
	Partial Public Class PhoneBookSearchCriteria
		Implements IClsDatabaseSchema, IClsDataDefinition

#Region " Unique Database "
#Region " Fields "
		''' <summary>
		''' Each member name is also the column name, because GetFields and DBFieldItem both call
		''' ToString on the member. A member added here also needs a DBField added in GetFields
		''' under the same name, or the name lookup in DBFieldItem finds no entry for it. The
		''' attributes carry descriptions and relationships at the enum level, while the types,
		''' lengths and relationship objects come from GetFields.
		''' </summary>
		Enum Fields
#Region " Role 1010 - Provided by Objects "
			' Standard NetCentric Fields
			' Basic Identifiers
			<DBFieldDefinition(GetType(Guid), True)> GUID
			''' <summary>
			''' Search all fields.
			''' </summary>
			''' <remarks></remarks>
			<DBFieldDefinition("Search all fields.")> Search_All

#End Region
#Region " Streamlined Fields "
			''' <summary>
			''' The attributes on PhoneBookSectionGUID and BuildingGUID refer to this member through
			''' the literal string "SiteGUID", which would not follow a rename. GetFields uses
			''' Fields.SiteGUID and would follow it.
			''' </summary>
			<DBFieldSchemaRelationship(GetType(Site))> SiteGUID
			<DBFieldDefinition("Related section in the phone book.", GetType(PhoneBookSearchCriteria.Fields), "SiteGUID")> PhoneBookSectionGUID
			<DBFieldDefinition("Search section by text in the name.")> Phone_Book_Section_Text
			<DBFieldSchemaRelationship(GetType(OrgData))> OrganizationGUID
			<DBFieldDefinition("Search Organization by text in the path.")> Organization_Text
			<DBFieldDefinition("Telephone number.")> Telephone_Number
			<DBFieldDefinition("Personnel")> Personnel
			<DBFieldDefinition("Job Title.")> Job_Title
			<DBFieldDefinition("Office Symbol.")> Office_Symbol
			''' <summary>
			''' BuildingGUID names both Building and BuildingSiteView plus "SiteGUID". GetFields
			''' mirrors this: the view's relationship is the field's own, and Building's sits on a
			''' site reconciliation filter keyed to SiteGUID.
			''' </summary>
			<DBFieldSchemaRelationship(GetType(Building), GetType(BuildingSiteView), "SiteGUID", True)> BuildingGUID
			<DBFieldDefinition("The room where this telephone number is located.")> Room
			<DBFieldDefinition("An extra field for custom data.")> Keyword
			<DBFieldDefinition(GetType(Boolean), "Determines whether or not this listing should be published.")> Publish_Listing
			<DBFieldDefinition("The civilian telephone number for this listing.")> Civilian_Telephone_Number
			<DBFieldDefinition("Another contact number for this listing.")> Contact_Phone_Number
			<DBFieldSchemaRelationship(GetType(SubscriberMain))> SubscriberGUID
			<DBFieldDefinition("Extra field for information related to this listing.")> Phone_Book_Miscellaneous_1
			<DBFieldDefinition("Extra field for information related to this listing.")> Phone_Book_Miscellaneous_2
			<DBFieldDefinition("Extra field for information related to this listing.")> Phone_Book_Miscellaneous_3
			<DBFieldDefinition("Extra field for information related to this listing.")> Phone_Book_Miscellaneous_4
			<DBFieldDefinition("Extra field for information related to this listing.")> Phone_Book_Miscellaneous_5
			<DBFieldDefinition("Memo field for notes related to this phone book listing.")> Phone_Book_Memo
			''' <summary>
			''' Directory_Misc_1 to 10 and Set_Misc_1 to 20 are thirty free-text criteria, each
			''' built in GetFields as a 255-character string.
			''' </summary>
			<DBFieldDefinition("Transferred from DirectoryLine.")> Directory_Misc_1
			<DBFieldDefinition("Transferred from DirectoryLine.")> Directory_Misc_2
			<DBFieldDefinition("Transferred from DirectoryLine.")> Directory_Misc_3
			<DBFieldDefinition("Transferred from DirectoryLine.")> Directory_Misc_4
			<DBFieldDefinition("Transferred from DirectoryLine.")> Directory_Misc_5
			<DBFieldDefinition("Transferred from DirectoryLine.")> Directory_Misc_6
			<DBFieldDefinition("Transferred from DirectoryLine.")> Directory_Misc_7
			<DBFieldDefinition("Transferred from DirectoryLine.")> Directory_Misc_8
			<DBFieldDefinition("Transferred from DirectoryLine.")> Directory_Misc_9
			<DBFieldDefinition("Transferred from DirectoryLine.")> Directory_Misc_10
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_1
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_2
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_3
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_4
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_5
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_6
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_7
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_8
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_9
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_10
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_11
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_12
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_13
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_14
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_15
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_16
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_17
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_18
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_19
			<DBFieldDefinition("Transferred from SetMain.")> Set_Misc_20
			<DBFieldDefinition("None")> Frequent_Search_Tag
			' Criteria 018's PhoneBookListing search reads and matches against the compact listing view's
			' columns of the same names; nullable, session-8 ruling.
			<DBFieldDefinition(GetType(Guid), "Search by the significant number of the listing.")> SignificantNumber
			<DBFieldDefinition(GetType(Boolean), "Search listings whose telephone number is a partial number.")> IsTelephoneNumberPartialNumber
			''' <summary>
			''' DirectoryGuid, like SignificantNumber, is a Guid criterion with no schema
			''' relationship, either in its attribute or in its DBField, unlike SiteGUID or
			''' SubscriberGUID.
			''' </summary>
			<DBFieldDefinition(GetType(Guid), "Search listings of this directory.")> DirectoryGuid
			<DBFieldDefinition("Search by text in the CICS short name.")> CicsShortName
			' Criteria flags the client's phone book search forms set (FrmPhoneBookSearchDetail, FrmBulkPhoneSearchTagDetail); nullable, session-8 ruling.
			<DBFieldDefinition(GetType(Boolean), "Search only listings of active phone lists.")> PhoneListActiveOnly
			<DBFieldDefinition(GetType(Boolean), "Search the listings of all received phone lists.")> IsAllReceivedLists
#End Region

		End Enum
#End Region
		''' <summary>
		''' Builds a new MetaSchemaProperties on every call, with the single action class
		''' "Organization". Changes made to one returned object are not seen by the next call.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			GetMetaProperties = New MetaSchemaProperties
			GetMetaProperties.ActionClass.Add("Organization")
		End Function


#Region " Standard Properties "
		''' <summary>
		''' Returns TblName under the TableOrViewName contract. Every DBField in GetFields, the
		''' table lookup in CreateTableConstraints and the qualified form of Fn all use this value,
		''' so they agree on one table name.
		''' </summary>
		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		''' <summary>
		''' Rebuilds the whole field list into m_DbFields each time it runs, replacing any earlier
		''' collection. DBFields calls it only while m_DbFields is Nothing, so in normal use it runs
		''' once per instance. The Add calls follow the enum order, but lookups go by name, so the
		''' order is kept only for readability.
		''' </summary>
		Private Function GetFields() As Utilities.DBFieldCollection
			m_DbFields = New DBFieldCollection

#Region " Role 1010 - Provided by Objects "
			' Standard NetCentric Fields
			' Basic Identifiers
			m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
			' GUID, added just above, is the one field given True as its third argument, and it is
			' also the column made unique in CreateTableConstraints. Search_All is declared as a
			' String here even though its enum attribute gives no type.
			m_DbFields.Add(New DBField(TableName, Fields.Search_All.ToString, GetType(String), , , "Search all fields."))
#End Region

#Region " Streamlined Fields "
			' The relationship helpers are called with different arguments: Site with Nothing and
			' False, OrgData and SubscriberMain with Nothing, PhoneBookSection with none. A new
			' relationship field should copy the call used for its target type.
			m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, GetType(Guid), , Site.GUIDRelationship(Nothing, False), "Related site."))
			' The filter lists SiteGUID, the same field named in the enum attribute on
			' PhoneBookSectionGUID. This ties the section criterion to the site criterion.
			m_DbFields.Add(New DBField(TableName, Fields.PhoneBookSectionGUID.ToString, GetType(Guid), , PhoneBookSection.GUIDRelationship(), "Related section in the phone book.", , , New DBField.SchemaRelationshipFilter({Fields.SiteGUID.ToString})))

			m_DbFields.Add(New DBField(TableName, Fields.Phone_Book_Section_Text.ToString, GetType(String), , , "Search section by text in the name."))
			m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, GetType(Guid), , OrgData.GUIDRelationship(Nothing), "Related military organization."))

			m_DbFields.Add(New DBField(TableName, Fields.Organization_Text.ToString, GetType(String), , , "Search Organization by text in the path."))
			' Telephone_Number is the only string capped at 40. The other sized strings use 255.
			' Search_All, Phone_Book_Section_Text, Organization_Text, Phone_Book_Memo and
			' Frequent_Search_Tag pass no length at all.
			m_DbFields.Add(New DBField(TableName, Fields.Telephone_Number.ToString, GetType(String), 40, , "Telephone number."))
			m_DbFields.Add(New DBField(TableName, Fields.Personnel.ToString, GetType(String), 255, , "Personnel"))
			m_DbFields.Add(New DBField(TableName, Fields.Job_Title.ToString, GetType(String), 255, , "Job Title."))
			m_DbFields.Add(New DBField(TableName, Fields.Office_Symbol.ToString, GetType(String), 255, , "Office Symbol."))
			' Fn with False gives the bare "SiteGUID" rather than TableName & ".SiteGUID", so the
			' filter refers to the sibling column by its unqualified name.
			Dim buildingSiteFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.SiteReconciliation, Fn(Fields.SiteGUID, False))
			' Building's relationship is set as the secondary one, while the field's own
			' relationship, passed in the DBField below, is BuildingSiteView's. This matches the
			' two types in the enum attribute for BuildingGUID.
			buildingSiteFilter.SecondarySchemaRelationship = Building.GUIDRelationship(True, Nothing)
			m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, GetType(Guid), , View.BuildingSiteView.GUIDRelationship(), "Identifies the Building", , , buildingSiteFilter))

			m_DbFields.Add(New DBField(TableName, Fields.Room.ToString, GetType(String), 255, , "The room where this telephone number is located."))
			m_DbFields.Add(New DBField(TableName, Fields.Keyword.ToString, GetType(String), 255, , "An extra field for custom data."))

			' Publish_Listing is the only field that passes True in the eighth positional
			' argument. Keep that position intact if the argument list is edited.
			m_DbFields.Add(New DBField(TableName, Fields.Publish_Listing.ToString, GetType(Boolean), , , "Determines whether or not this listing should be published.", , True))


			m_DbFields.Add(New DBField(TableName, Fields.Civilian_Telephone_Number.ToString, GetType(String), 255, , "The civilian telephone number for this listing."))
			m_DbFields.Add(New DBField(TableName, Fields.Contact_Phone_Number.ToString, GetType(String), 255, , "Another contact number for this listing."))

			' SubscriberGUID links to SubscriberMain. Its description here differs from the one in
			' the enum attribute, so the two text sources can disagree.
			m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, GetType(Guid), , SubscriberMain.GUIDRelationship(Nothing), "Subscriber assigned to Directory Number"))

			m_DbFields.Add(New DBField(TableName, Fields.Phone_Book_Miscellaneous_1.ToString, GetType(String), 255, , "Extra field for information related to this listing."))
			m_DbFields.Add(New DBField(TableName, Fields.Phone_Book_Miscellaneous_2.ToString, GetType(String), 255, , "Extra field for information related to this listing."))
			m_DbFields.Add(New DBField(TableName, Fields.Phone_Book_Miscellaneous_3.ToString, GetType(String), 255, , "Extra field for information related to this listing."))
			m_DbFields.Add(New DBField(TableName, Fields.Phone_Book_Miscellaneous_4.ToString, GetType(String), 255, , "Extra field for information related to this listing."))
			m_DbFields.Add(New DBField(TableName, Fields.Phone_Book_Miscellaneous_5.ToString, GetType(String), 255, , "Extra field for information related to this listing."))

			' The memo criterion has no length argument, unlike the misc fields around it that are
			' capped at 255.
			m_DbFields.Add(New DBField(TableName, Fields.Phone_Book_Memo.ToString, GetType(String), , , "Memo field for notes related to this phone book listing."))


			m_DbFields.Add(New DBField(TableName, Fields.Directory_Misc_1.ToString, GetType(String), 255, , "Transferred from DirectoryLine."))
			m_DbFields.Add(New DBField(TableName, Fields.Directory_Misc_2.ToString, GetType(String), 255, , "Transferred from DirectoryLine."))
			m_DbFields.Add(New DBField(TableName, Fields.Directory_Misc_3.ToString, GetType(String), 255, , "Transferred from DirectoryLine."))
			m_DbFields.Add(New DBField(TableName, Fields.Directory_Misc_4.ToString, GetType(String), 255, , "Transferred from DirectoryLine."))
			m_DbFields.Add(New DBField(TableName, Fields.Directory_Misc_5.ToString, GetType(String), 255, , "Transferred from DirectoryLine."))
			m_DbFields.Add(New DBField(TableName, Fields.Directory_Misc_6.ToString, GetType(String), 255, , "Transferred from DirectoryLine."))
			m_DbFields.Add(New DBField(TableName, Fields.Directory_Misc_7.ToString, GetType(String), 255, , "Transferred from DirectoryLine."))
			m_DbFields.Add(New DBField(TableName, Fields.Directory_Misc_8.ToString, GetType(String), 255, , "Transferred from DirectoryLine."))
			m_DbFields.Add(New DBField(TableName, Fields.Directory_Misc_9.ToString, GetType(String), 255, , "Transferred from DirectoryLine."))
			m_DbFields.Add(New DBField(TableName, Fields.Directory_Misc_10.ToString, GetType(String), 255, , "Transferred from DirectoryLine."))

			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_1.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_2.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_3.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_4.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_5.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_6.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_7.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_8.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_9.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_10.ToString, GetType(String), 255, , "Transferred from SetMain."))

			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_11.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_12.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_13.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_14.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_15.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_16.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_17.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_18.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_19.ToString, GetType(String), 255, , "Transferred from SetMain."))
			m_DbFields.Add(New DBField(TableName, Fields.Set_Misc_20.ToString, GetType(String), 255, , "Transferred from SetMain."))

			m_DbFields.Add(New DBField(TableName, Fields.Frequent_Search_Tag.ToString, GetType(String), , , "None"))
			' From here on, each field's type matches the type given in its enum attribute: Guid
			' for SignificantNumber and DirectoryGuid, Boolean for the three flags, and String for
			' CicsShortName, which the attribute leaves untyped.
			m_DbFields.Add(New DBField(TableName, Fields.SignificantNumber.ToString, GetType(Guid), , , "Search by the significant number of the listing."))
			m_DbFields.Add(New DBField(TableName, Fields.IsTelephoneNumberPartialNumber.ToString, GetType(Boolean), , , "Search listings whose telephone number is a partial number."))
			m_DbFields.Add(New DBField(TableName, Fields.DirectoryGuid.ToString, GetType(Guid), , , "Search listings of this directory."))
			m_DbFields.Add(New DBField(TableName, Fields.CicsShortName.ToString, GetType(String), 255, , "Search by text in the CICS short name."))
			m_DbFields.Add(New DBField(TableName, Fields.PhoneListActiveOnly.ToString, GetType(Boolean), , , "Search only listings of active phone lists."))
			m_DbFields.Add(New DBField(TableName, Fields.IsAllReceivedLists.ToString, GetType(Boolean), , , "Search the listings of all received phone lists."))
#End Region

			' Returns the collection just stored in m_DbFields, so the caller and the cache hold
			' the same instance.
			Return m_DbFields
		End Function

		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' Builds the fields only on first read. Afterwards the cached collection is
				' returned, so changes made to it through this property persist for the life of
				' the instance.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

#Region " Add Constraints "
		Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' The table is looked up by TableName, so dsNew must already contain it before this
			' call. Fn(Fields.GUID, False) passes the bare column name "GUID".
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
		End Sub
		''' <summary>
		''' Adds nothing to the data set. The site, organization, building and subscriber links stay
		''' only as relationship data on their DBFields.
		''' </summary>
		Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

#Region " Indexes "
		''' <summary>
		''' Creates no indexes, so the only structure this class adds to the data set is the GUID
		''' unique constraint.
		''' </summary>
		Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

#End Region

#End Region

#End Region

#End Region

		''' <summary>
		''' As the default property, it lets a caller write schema(Fields.Room). It converts the
		''' member to its name and looks that up through DBFields, which builds the collection if it
		''' does not exist yet.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Gives the column name for a member. For example, Fn(Fields.Room) returns "Room", and
		''' Fn(Fields.Room, True) returns TableName &amp; ".Room", which is used where a column must
		''' be qualified by its table.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim Result As String = WhichField.ToString
				If IncludeTableInName Then
					Result = TableName & "." & Result
				End If
				Return Result
			End Get
		End Property


		''' <summary>
		''' Fixed display name for this schema. It does not depend on TableName.
		''' </summary>
		Public ReadOnly Property Description() As String
			Get
				Return "Phone Book Search Criteria"
			End Get
		End Property
		''' <summary>
		''' Always True for this schema, whatever the instance's state.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

	End Class

End Namespace
