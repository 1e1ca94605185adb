' Defines a view with one row per phone book listing, with columns added from the section, site,
' building, organization, subscriber and frequent-search-tag tables. GetFields copies each source
' column into a DBFieldCollection under the view name given by the Fields enum. ViewFields builds
' that collection once per instance and caches it. CreateViewSelectQueryText turns the cached
' collection into the SELECT list and appends a chain of joins that all start from the listing
' table. Fn and ViewFieldItem address columns by the enum member's text, so enum names and the
' names passed to Add must stay identical.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
#Region " Views "

	Partial Public Class PhoneBookListingCompact
		Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseView

		''' <summary>
		''' Builds the view's column list. Each Add pairs a column object, taken from a freshly
		''' created table definition, with the view column name. The collection receives the columns
		''' in the order of these calls.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim PhoneBookListing As New PhoneBookListing
			Dim PhoneBookSection As New PhoneBookSection

			Dim OrgData As New OrgData
			Dim Site As New Site
			Dim Building As New Building
			Dim Subscriber As New SubscriberMain

			Dim PhoneBookSearchFrequentListingTag As New PhoneBookSearchFrequentListingTag

			' These Utility calls run on the local OrgData, Site and PhoneBookListing instances
			' before any of their fields are added below. Whatever they change on those columns is
			' meant to be in place when the fields are read, so keep them ahead of the Add calls.
			Utility.UpdateDbFieldsToReferenceCurrentTable(New Unique.Utilities.IClsDataDefinition() {OrgData})

			Utility.RemoveSchemaRelationshipsFromDbFields(PhoneBookListing)
			Utility.UpdateDbFieldsToReferenceCurrentTable(New Unique.Utilities.IClsDataDefinition() {Site})

			' Define field properties and return dbfield collection
			Dim fieldCollection As New DBFieldCollection()

			' Only the listing's own GUID goes through Add. The GUID columns after it, which the
			' query joins on, use AddWithoutRelationship, and a new join key column should follow
			' the same pattern.
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.GUID), Fields.GUID.ToString())
			fieldCollection.AddWithoutRelationship(PhoneBookListing(PhoneBookListing.Fields.SiteGUID), Fields.SiteGUID.ToString())
			fieldCollection.AddWithoutRelationship(PhoneBookListing(PhoneBookListing.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString())
			fieldCollection.AddWithoutRelationship(PhoneBookListing(PhoneBookListing.Fields.BuildingGUID), Fields.BuildingGUID.ToString())
			fieldCollection.AddWithoutRelationship(PhoneBookListing(PhoneBookListing.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString())
			fieldCollection.AddWithoutRelationship(PhoneBookListing(PhoneBookListing.Fields.PhoneBookSectionGUID), Fields.PhoneBookSectionGUID.ToString())

			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Telephone_Number), Fields.Telephone_Number.ToString())

			fieldCollection.Add(OrgData(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString())
			fieldCollection.Add(OrgData(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString())

			fieldCollection.Add(Site(Schema.Site.Fields.Site), Fields.Site.ToString())
			fieldCollection.Add(Building(Schema.Building.Fields.Building_Name), Fields.Building_Name.ToString())

			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Job_Title), Fields.Job_Title.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Personnel), Fields.Personnel.ToString())

			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Office_Symbol), Fields.Office_Symbol.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Room), Fields.Room.ToString())

			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Keyword), Fields.Keyword.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Publish_Listing), Fields.Publish_Listing.ToString())

			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Civilian_Telephone_Number), Fields.Civilian_Telephone_Number.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Contact_Phone_Number), Fields.Contact_Phone_Number.ToString())

			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Phone_Book_Miscellaneous_1), Fields.Phone_Book_Miscellaneous_1.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Phone_Book_Miscellaneous_2), Fields.Phone_Book_Miscellaneous_2.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Phone_Book_Miscellaneous_3), Fields.Phone_Book_Miscellaneous_3.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Phone_Book_Miscellaneous_4), Fields.Phone_Book_Miscellaneous_4.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Phone_Book_Miscellaneous_5), Fields.Phone_Book_Miscellaneous_5.ToString())

			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Phone_Book_Memo), Fields.Phone_Book_Memo.ToString())

			fieldCollection.Add(PhoneBookSection(PhoneBookSection.Fields.Phone_Book_Section_Name), Fields.Phone_Book_Section_Name.ToString())
			fieldCollection.Add(PhoneBookSection(PhoneBookSection.Fields.Phone_Book_Section_Code), Fields.Phone_Book_Section_Code.ToString())
			' PhoneBookSection and PhoneBookListing both have a Sort_Order column, so the view
			' gives them distinct names: the section's becomes Section_Sort_Order here, and the
			' listing's becomes Listing_Sort_Order just below.
			fieldCollection.Add(PhoneBookSection(PhoneBookSection.Fields.Sort_Order), Fields.Section_Sort_Order.ToString())

			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Sort_Order), Fields.Listing_Sort_Order.ToString())

			' First_Name and Last_Name come from SubscriberMain through the local Subscriber
			' instance, not from the listing table.
			fieldCollection.Add(Subscriber(Schema.SubscriberMain.Fields.First_Name), Fields.First_Name.ToString())
			fieldCollection.Add(Subscriber(Schema.SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString())

			' The tag table's Title column is renamed, so Fn(Fields.Frequent_Search_Tag_Title)
			' yields "Frequent_Search_Tag_Title" rather than "Title".
			fieldCollection.Add(PhoneBookSearchFrequentListingTag(PhoneBookSearchFrequentListingTag.Fields.Title), Fields.Frequent_Search_Tag_Title.ToString())

			' The view name comes from the string passed here, not from the enum's numeric value.
			' Reordering the Fields enum therefore leaves the mapping unchanged, but renaming a
			' member changes the column name.
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Directory_Misc_1), Fields.Directory_Misc_1.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Directory_Misc_2), Fields.Directory_Misc_2.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Directory_Misc_3), Fields.Directory_Misc_3.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Directory_Misc_4), Fields.Directory_Misc_4.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Directory_Misc_5), Fields.Directory_Misc_5.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Directory_Misc_6), Fields.Directory_Misc_6.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Directory_Misc_7), Fields.Directory_Misc_7.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Directory_Misc_8), Fields.Directory_Misc_8.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Directory_Misc_9), Fields.Directory_Misc_9.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Directory_Misc_10), Fields.Directory_Misc_10.ToString())

			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_1), Fields.Set_Misc_1.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_2), Fields.Set_Misc_2.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_3), Fields.Set_Misc_3.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_4), Fields.Set_Misc_4.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_5), Fields.Set_Misc_5.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_6), Fields.Set_Misc_6.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_7), Fields.Set_Misc_7.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_8), Fields.Set_Misc_8.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_9), Fields.Set_Misc_9.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_10), Fields.Set_Misc_10.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_11), Fields.Set_Misc_11.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_12), Fields.Set_Misc_12.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_13), Fields.Set_Misc_13.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_14), Fields.Set_Misc_14.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_15), Fields.Set_Misc_15.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_16), Fields.Set_Misc_16.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_17), Fields.Set_Misc_17.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_18), Fields.Set_Misc_18.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_19), Fields.Set_Misc_19.ToString())
			fieldCollection.Add(PhoneBookListing(PhoneBookListing.Fields.Set_Misc_20), Fields.Set_Misc_20.ToString())
			' The result is returned uncached; ViewFields is what stores it.
			Return fieldCollection
		End Function

#Region " Simple View "

		' Return a well formatted SelectStatement
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				' These instances are separate from the ones GetFields built and serve only to
				' supply table and column names for the joins.
				Dim PhoneBookListing As New PhoneBookListing
				Dim PhoneBookSection As New PhoneBookSection
				Dim OrgData As New OrgData
				Dim Site As New Site
				Dim Building As New Building
				Dim Subscriber As New SubscriberMain
				Dim PhoneBookSearchFrequentListingTag As New PhoneBookSearchFrequentListingTag

				' 1024 is only the starting capacity; the builder grows if the query text is
				' longer.
				Dim sb As New System.Text.StringBuilder(1024)

				' The SELECT list is read through ViewFields, so building the query the first time
				' also fills the cached field collection.
				sb.Append(CreateSelectClause(ViewFields, databaseType))
				sb.Append(FROM)

				' Each join matches one of the listing's GUID columns to the GUID of another
				' table. In both views the extra True goes on whichever join is written first:
				' here the section join, in PhoneBookListingNotInSection the site join. Keep it on
				' the first join when reordering.
				sb.Append(ADOMod.SQLLeftOuterJoin(PhoneBookListing.TableName, PhoneBookListing.Fn(PhoneBookListing.Fields.PhoneBookSectionGUID), PhoneBookSection.TableName, PhoneBookSection.Fn(PhoneBookSection.Fields.GUID), True))
				sb.Append(ADOMod.SQLLeftOuterJoin(PhoneBookListing.TableName, PhoneBookListing.Fn(PhoneBookListing.Fields.SiteGUID), Site.TableName, Site.Fn(Site.Fields.GUID)))
				sb.Append(ADOMod.SQLLeftOuterJoin(PhoneBookListing.TableName, PhoneBookListing.Fn(PhoneBookListing.Fields.BuildingGUID), Building.TableName, Building.Fn(Building.Fields.GUID)))
				sb.Append(ADOMod.SQLLeftOuterJoin(PhoneBookListing.TableName, PhoneBookListing.Fn(PhoneBookListing.Fields.OrganizationGUID), OrgData.TableName, OrgData.Fn(OrgData.Fields.GUID)))
				sb.Append(ADOMod.SQLLeftOuterJoin(PhoneBookListing.TableName, PhoneBookListing.Fn(PhoneBookListing.Fields.SubscriberGUID), Subscriber.TableName, Subscriber.Fn(SubscriberMain.Fields.GUID)))
				' This join runs the other way from the ones above: the listing's own GUID is
				' matched to the tag table's PhoneBookListingGUID column.
				sb.Append(ADOMod.SQLLeftOuterJoin(PhoneBookListing.TableName, PhoneBookListing.Fn(PhoneBookListing.Fields.GUID), PhoneBookSearchFrequentListingTag.TableName, PhoneBookSearchFrequentListingTag.Fn(PhoneBookSearchFrequentListingTag.Fields.PhoneBookListingGUID)))

				Return sb.ToString()
			End Get
		End Property

		''' <summary>
		''' Returns the view column name for a member. For example, Fn(Fields.Room, True) gives
		''' "PhoneBookListingCompact.Room" and Fn(Fields.Room) gives "Room". The prefix is typed in
		''' here rather than read from ViewName, so it must be changed by hand if the view is
		''' renamed.
		''' </summary>
		Public Overloads ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "PhoneBookListingCompact." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <summary>
		''' Per-instance cache of the field collection. It stays Nothing until ViewFields,
		''' ViewFieldItem or the query text first asks for it.
		''' </summary>
		Private m_DbFields As DBFieldCollection = Nothing
		Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				' GetFields runs at most once per instance. Later calls return the same collection
				' object, so a caller's changes to it are seen by every later user of this
				' instance.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
			Get
				' Going through ViewFields fills the cache if needed. The lookup then uses the
				' member's text as the key, e.g. Fields.Section_Sort_Order finds
				' "Section_Sort_Order", the section's Sort_Order column. Only names added in
				' GetFields can be found.
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields()
				End If
				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' One name serves as both the data definition's TableOrViewName and the database view's
		''' ViewName.
		''' </summary>
		Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region


		''' <summary>
		''' Member names double as view column names in GetFields, Fn and ViewFieldItem, so renaming
		''' a member renames the column.
		''' </summary>
		Public Enum Fields
		    GUID
		    SiteGUID
		    OrganizationGUID
		    BuildingGUID
		    SubscriberGUID
		    PhoneBookSectionGUID
		    Telephone_Number
		    Organization_Name
		    Organization_Path
		    Site
		    Building_Name
		    Job_Title
		    Personnel
		    Office_Symbol
		    Room
		    Keyword
		    Publish_Listing
		    Civilian_Telephone_Number
		    Contact_Phone_Number
		    Phone_Book_Miscellaneous_1
		    Phone_Book_Miscellaneous_2
		    Phone_Book_Miscellaneous_3
		    Phone_Book_Miscellaneous_4
		    Phone_Book_Miscellaneous_5
		    Phone_Book_Memo
		    Phone_Book_Section_Name
		    Phone_Book_Section_Code
		    Section_Sort_Order
		    Listing_Sort_Order
		    First_Name
		    Last_Name
		    Frequent_Search_Tag_Title
		    Directory_Misc_1
		    Directory_Misc_2
		    Directory_Misc_3
		    Directory_Misc_4
		    Directory_Misc_5
		    Directory_Misc_6
		    Directory_Misc_7
		    Directory_Misc_8
		    Directory_Misc_9
		    Directory_Misc_10
		    Set_Misc_1
		    Set_Misc_2
		    Set_Misc_3
		    Set_Misc_4
		    Set_Misc_5
		    Set_Misc_6
		    Set_Misc_7
		    Set_Misc_8
		    Set_Misc_9
		    Set_Misc_10
		    Set_Misc_11
		    Set_Misc_12
		    Set_Misc_13
		    Set_Misc_14
		    Set_Misc_15
		    Set_Misc_16
		    Set_Misc_17
		    Set_Misc_18
		    Set_Misc_19
		    Set_Misc_20
		    SiteName
		    SiteGuidNullable
		    SignificantNumber
		    IsPartialNumber
		    DirectoryGuid
		    CicsShortName
		End Enum
	End Class

#End Region

End Class
End Namespace
