' Defines a view returning every phone book listing column plus organization, site, building and
' subscriber details, limited to listings whose PhoneBookSectionGUID is null. GetFields starts
' from the listing table's own field collection and appends the extra columns named by
' AdditionalFields; ViewFields caches the result per instance. CreateViewSelectQueryText builds
' the SELECT from that cache, joins the four lookup tables and filters on the null section key.
' Listing columns are addressed through PhoneBookListing.Fields and the appended ones through
' AdditionalFields, each with its own Fn and ViewFieldItem variant.
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
#Region " Views "

	''' <summary>
	'''   Returns list of Phone Book Listings which are not assigned to a section.
	''' </summary>
    Partial Public Class PhoneBookListingNotInSection
		Implements Unique.Utilities.IClsDataDefinition, IClsDatabaseView

#Region " Meta Properties "

		''' <summary>
		''' Get meta properties for this Schema Object
		''' </summary>
		Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			' Marks the view with the single ActionClass entry "Organization", the same value
			' DirectoryLinePhoneBookLookup uses.
			Dim metaProperties As New DBSchema.MetaSchemaProperties
			metaProperties.ActionClass.Add("Organization")
			Return metaProperties
		End Function

#End Region

		Private Function GetFields() As Unique.Utilities.DBFieldCollection
			Dim PhoneBookListing As New PhoneBookListing
			Dim OrgData As New OrgData
			Dim Site As New Site
			Dim Building As New Building
			Dim SubscriberMain As New SubscriberMain

			' Relationships on these three key columns are cleared on this instance before
			' DBFields is read from it below, so the collection taken from it reflects the cleared
			' state. SiteGUID and BuildingGUID keep theirs.
			PhoneBookListing(PhoneBookListing.Fields.PhoneBookSectionGUID).Relationship = Nothing
			PhoneBookListing(PhoneBookListing.Fields.OrganizationGUID).Relationship = Nothing
			PhoneBookListing(PhoneBookListing.Fields.SubscriberGUID).Relationship = Nothing

			' Define field properties and return dbfield collection
			Dim fieldCollection As Unique.Utilities.DBFieldCollection
			' Every listing field comes in under its own name, which is why Fn and ViewFieldItem
			' take PhoneBookListing.Fields rather than a view-specific enum.
			fieldCollection = PhoneBookListing.DBFields()

			' additional fields
			fieldCollection.Add(OrgData(OrgData.Fields.Organization_Name), AdditionalFields.Organization_Name.ToString())
			' OrgData's Abbreviation column is renamed to Organization_Abbreviation to match
			' AdditionalFields. Every other appended column keeps its source column name.
			fieldCollection.Add(OrgData(OrgData.Fields.Abbreviation), AdditionalFields.Organization_Abbreviation.ToString())

			fieldCollection.Add(Site(Schema.Site.Fields.Site), AdditionalFields.Site.ToString())
			fieldCollection.Add(Site(Schema.Site.Fields.Site_Code), AdditionalFields.Site_Code.ToString())

			fieldCollection.Add(Building(Schema.Building.Fields.Building_Name), AdditionalFields.Building_Name.ToString())

			fieldCollection.Add(SubscriberMain(Schema.SubscriberMain.Fields.First_Name), AdditionalFields.First_Name.ToString())
			fieldCollection.Add(SubscriberMain(Schema.SubscriberMain.Fields.Last_Name), AdditionalFields.Last_Name.ToString())

			Return fieldCollection
		End Function

#Region " Simple View "

		' Return a well formatted SelectStatement
		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim PhoneBookListing As New PhoneBookListing
				Dim OrgData As New OrgData
				Dim Site As New Site
				Dim Building As New Building
				Dim Subscriber As New SubscriberMain

				Dim sb As New System.Text.StringBuilder(1024)

				sb.Append(CreateSelectClause(ViewFields, databaseType))
				sb.Append(FROM)

				' No section table is joined here. The site join comes first and carries the True
				' argument, as the section join does in PhoneBookListingCompact.
				sb.Append(ADOMod.SQLLeftOuterJoin(PhoneBookListing.TableName, PhoneBookListing.Fn(PhoneBookListing.Fields.SiteGUID), Site.TableName, Site.Fn(Schema.Site.Fields.GUID), True))
				sb.Append(ADOMod.SQLLeftOuterJoin(PhoneBookListing.TableName, PhoneBookListing.Fn(PhoneBookListing.Fields.BuildingGUID), Building.TableName, Building.Fn(Schema.Building.Fields.GUID)))
				sb.Append(ADOMod.SQLLeftOuterJoin(PhoneBookListing.TableName, PhoneBookListing.Fn(PhoneBookListing.Fields.OrganizationGUID), OrgData.TableName, OrgData.Fn(OrgData.Fields.GUID)))
				sb.Append(ADOMod.SQLLeftOuterJoin(PhoneBookListing.TableName, PhoneBookListing.Fn(PhoneBookListing.Fields.SubscriberGUID), Subscriber.TableName, Subscriber.Fn(SubscriberMain.Fields.GUID)))

				sb.Append(WHERE)
				' Compares the section key with IS against DBNull.Value typed as Guid. This is the
				' filter that keeps only listings without a section; rows with any section key are
				' dropped.
				sb.Append(ADOMod.SQLExpr(PhoneBookListing.Fn(PhoneBookListing.Fields.PhoneBookSectionGUID), " IS ", DBNull.Value, GetType(Guid)))

				Return sb.ToString()
			End Get
		End Property

		''' <summary>
		''' Adds the literal "PhoneBookListingNotInSection." prefix when asked. For example,
		''' Fn(PhoneBookListing.Fields.Room, True) gives "PhoneBookListingNotInSection.Room".
		''' </summary>
		Public Overloads ReadOnly Property Fn(ByVal whichField As PhoneBookListing.Fields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "PhoneBookListingNotInSection." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <summary>
		''' Works the same way for appended columns, e.g. FnAdditional(AdditionalFields.Site_Code)
		''' gives "Site_Code".
		''' </summary>
		Public Overloads ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
			Get
				If includeViewName Then
					Return "PhoneBookListingNotInSection." & whichField.ToString
				Else
					Return whichField.ToString
				End If
			End Get
		End Property

		''' <summary>
		''' Filled once per instance by GetFields and shared by both ViewFieldItem variants.
		''' </summary>
		Private m_DbFields As Unique.Utilities.DBFieldCollection = Nothing
		Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property ViewFieldItem(ByVal whichField As PhoneBookListing.Fields) As DBField
			Get
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields()
				End If
				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		''' <summary>
		''' Looks up an appended column by its AdditionalFields text in the same cached collection
		''' that holds the listing fields, so listing and appended names share one key space.
		''' </summary>
		Public ReadOnly Property ViewFieldItemAdditional(ByVal whichField As AdditionalFields) As DBField
			Get
				If IsNothing(m_DbFields) Then
					m_DbFields = ViewFields()
				End If
				Return m_DbFields(whichField.ToString)
			End Get
		End Property

		Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
			Get
				Return ViewNameShared
			End Get
		End Property

#End Region

		''' <summary>
		''' These member names are the view column names given to the appended columns in GetFields.
		''' </summary>
		Public Enum AdditionalFields
		    Organization_Name
		    Organization_Abbreviation
		    Site
		    Site_Code
		    Building_Name
		    First_Name
		    Last_Name
		End Enum
	End Class


#End Region

End Class
End Namespace
