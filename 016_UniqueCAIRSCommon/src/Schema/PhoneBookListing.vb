' Describes the PhoneBookListing table to the shared schema framework. GetFields builds the column
' list, and DBFields caches it in m_DbFields on first use. The indexer, Fn, the constraint and
' index routines and the shared helpers all read that cache to turn a Fields member into a stored
' column name. CreateTableConstraints and CreateIndexes read dsNew.Tables(TableName), so that
' table must already be in the DataSet before they run. RelateToGUID and GUIDRelationship let
' other tables point at this one by building a temporary instance to read its names.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data

Imports Unique.Utilities

Namespace Schema
Partial Public Class PhoneBookListing
	Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsCacheableTable, IClsBetaChangedSchema

	''' <summary>
	''' Builds a fresh properties object on each call, with "Organization" as the only ActionClass
	''' entry, so callers that change the result do not affect later calls.
	''' </summary>
	Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
		Dim SchemProperties As New Meta.DBSchema.MetaSchemaProperties

		SchemProperties.ActionClass.Add("Organization")

		Return SchemProperties
	End Function

	'Beta Category List
	Public Property BetaCategoryList() As List(Of String) Implements IClsBetaChangedSchema.BetaCategoryList
		Get
			' Returns whatever list was last assigned. The list is Nothing until a setter runs,
			' because nothing in this class creates it.
			Return m_lstBetaCategory
		End Get
		Set(ByVal value As List(Of String))
			m_lstBetaCategory = value
		End Set
	End Property
	''' <summary>
	''' Backing store for BetaCategoryList. It holds the caller's list reference as given.
	''' </summary>
	Private m_lstBetaCategory As List(Of String)

	'Schema Names
	Private Const TblName As String = "PhoneBookListing"
	''' <summary>
	''' Fixed value from TblName. GetFields passes it as the owning table of every field, and the
	''' constraint and index routines use it to find the DataTable in the DataSet.
	''' </summary>
	Public ReadOnly Property TableName() As String Implements IClsCacheableTable.TableName, Unique.Utilities.IClsDataDefinition.TableOrViewName
		Get
			TableName = TblName
		End Get
	End Property

	''' <summary>
	''' Builds the column definitions in the order the Add calls run. Each name comes from a Fields
	''' member's ToString, so the enum spelling becomes both the column name and the lookup key for
	''' DBFieldItem. The third constructor argument is True for GUID, Sort_Order, the Boolean flags
	''' and the Byte counts, and False for the rest.
	''' </summary>
	Private Function GetFields() As Unique.Utilities.DBFieldCollection
		With Me
			' Assigns the cache before any field is added. Later lines call Fn while the list is
			' still being built, and Fn goes through DBFields, which returns this partial
			' collection instead of starting a second build.
			m_DbFields = New Unique.Utilities.DBFieldCollection
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
			' Ties SiteGUID to the Site table's relationship. Later filters on this listing's site
			' depend on this field being added early.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.SystemDefault, Site.GUIDRelationship(Nothing, False), , , "Related site."))
			' Relates the section to PhoneBookSection and narrows the choices with a filter on
			' SiteGUID. This uses the filter constructor without an explicit FilterType, unlike
			' the building filter below.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.PhoneBookSectionGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.SystemDefault, PhoneBookSection.GUIDRelationship(), , , "Related section in the phone book.", , , , New Unique.Utilities.DBField.SchemaRelationshipFilter(New String() {Fields.SiteGUID.ToString})))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.SystemDefault, OrgData.GUIDRelationship(Nothing), , , "Related military organization."))
			' Telephone numbers are limited to 40 characters, while most other text columns here
			' allow 255.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Telephone_Number.ToString, False, GetType(System.String), 40, DbFieldDefault.SystemDefault, , , , "Telephone number."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Job_Title.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Job Title."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Personnel.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Personnel"))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Office_Symbol.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Office Symbol."))

			' This filter is on SiteGUID, so the building choices are limited to rows
			' that match the listing's own site value.
			Dim shRelFilt As New Unique.Utilities.DBField.SchemaRelationshipFilter(Unique.Utilities.DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, New String() {Fn(Fields.SiteGUID)})

			' Attaches a second relationship, to Building, to the filter. The field itself relates
			' through View.BuildingSiteView, so its choices come from that view and the Building
			' relationship travels with the filter.
			shRelFilt.SecondarySchemaRelationship = Building.GUIDRelationship(True, Nothing)

			' Passes shRelFilt, built after SiteGUID exists, as the last argument. Moving the
			' filter construction above the SiteGUID Add would make Fn(Fields.SiteGUID) look the
			' name up before it is in the collection.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.BuildingGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.SystemDefault, View.BuildingSiteView.GUIDRelationship(), , , "Identifies the Building", , , , shRelFilt))

			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Room.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "The room where this telephone number is located."))
			' Sort_Order is an Int32 that orders listings within a section, so two rows with the
			' same value in one section have no defined relative order from this schema alone.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Sort_Order.ToString, True, GetType(System.Int32), , DbFieldDefault.SystemDefault, , , , "The order that telephone numbers appear in the phone book by section."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Keyword.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "An extra field for custom data."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Publish_Listing.ToString, True, GetType(System.Boolean), , DbFieldDefault.SystemDefault, , , , "Determines whether or not this listing should be published."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Print_Building_Number.ToString, True, GetType(System.Boolean), , DbFieldDefault.SystemDefault, , , , "Determines whether or not the building number should be printed."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Print_Organization_Code.ToString, True, GetType(System.Boolean), , DbFieldDefault.SystemDefault, , , , "Determines whether or not the organization code should be printed."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Font_Bold.ToString, True, GetType(System.Boolean), , DbFieldDefault.SystemDefault, , , , "Determines whether or not the font for this listing should be bold."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Font_Underline.ToString, True, GetType(System.Boolean), , DbFieldDefault.SystemDefault, , , , "Determines whether or not the font for this listing should be underlined."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Font_Italic.ToString, True, GetType(System.Boolean), , DbFieldDefault.SystemDefault, , , , "Determines whether or not the font for this listing should be in italics."))
			' The three Byte counts default to SystemBlankByte instead of SystemDefault, which is
			' the default every other column here uses.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Indent_Level.ToString, True, GetType(System.Byte), , DbFieldDefault.SystemBlankByte, , , , "Determines the indentation level for this listing when it is printed."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Blank_Lines_Above.ToString, True, GetType(System.Byte), , DbFieldDefault.SystemBlankByte, , , , "Determines the indentation level for this listing when it is printed."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Trailing_Digit_Count.ToString, True, GetType(System.Byte), , DbFieldDefault.SystemBlankByte, , , , "Determines the indentation level for this listing when it is printed."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Civilian_Telephone_Number.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "The civilian telephone number for this listing."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Contact_Phone_Number.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Another contact number for this listing."))
			' No relationship argument is passed here. The link to DirectoryLine is made only in
			' CreateForeignKeyConstraints.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.DirectoryLineGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.SystemDefault, , , , "If this listing is from the switch phone book, this this is the record that it relates to."))

			' The version column comes from a shared helper rather than a Fields member. That is
			' why FnVersionStamp returns a fixed string instead of calling Fn.
			m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))

			' Like DirectoryLineGUID, this has no relationship argument, and its foreign key is
			' created separately in CreateForeignKeyConstraints.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.StandardDirectoryGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.SystemDefault, , , , "The standard directory listing that this phone book listing relates to, if any."))

			' The description is built with embedded carriage-return, line-feed and tab
			' characters, so any tool that shows it receives a multi-line string.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.MultipleListingGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.SystemDefault, , , , "If this listing is a multiple, then this is the GUID for the related multiple listing.  " & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "This field was added on 9/21/2016.  This value will be empty for records generated before upgrading to the related release and for records " & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "that relate directly to the primary directory listing."))

			' SubscriberGUID is the only one of these later GUID columns that also carries a
			' relationship object in its definition.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.SystemDefault, SubscriberMain.GUIDRelationship(Nothing), , , "Subscriber assigned to Directory Number"))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Phone_Book_Miscellaneous_1.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Extra field for information related to this listing."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Phone_Book_Miscellaneous_2.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Extra field for information related to this listing."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Phone_Book_Miscellaneous_3.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Extra field for information related to this listing."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Phone_Book_Miscellaneous_4.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Extra field for information related to this listing."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Phone_Book_Miscellaneous_5.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Extra field for information related to this listing."))
			' No length argument is given, unlike the 255-character text columns around it, so
			' this memo column takes the constructor's default size.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Phone_Book_Memo.ToString, False, GetType(System.String), , DbFieldDefault.SystemDefault, , , , "Memo field for notes related to this phone book listing."))
			' Directory_Misc_1 through Directory_Misc_10 are ten 255-character text columns with
			' identical settings, differing only in the Fields member that names them.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Directory_Misc_1.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from DirectoryLine."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Directory_Misc_2.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from DirectoryLine."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Directory_Misc_3.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from DirectoryLine."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Directory_Misc_4.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from DirectoryLine."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Directory_Misc_5.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from DirectoryLine."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Directory_Misc_6.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from DirectoryLine."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Directory_Misc_7.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from DirectoryLine."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Directory_Misc_8.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from DirectoryLine."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Directory_Misc_9.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from DirectoryLine."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Directory_Misc_10.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from DirectoryLine."))

			' Set_Misc_1 through Set_Misc_20 follow the same pattern as the Directory_Misc
			' columns, giving twenty 255-character text columns.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_1.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_2.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_3.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_4.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_5.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_6.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_7.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_8.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_9.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_10.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_11.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_12.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_13.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_14.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_15.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_16.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_17.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_18.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_19.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Set_Misc_20.ToString, False, GetType(System.String), 255, DbFieldDefault.SystemDefault, , , , "Transferred from SetMain."))

			' These last two GUID columns have neither a relationship argument nor a foreign key
			' in CreateForeignKeyConstraints, so nothing in this class checks their values against
			' another table.
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.AS5300PhoneGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.SystemDefault, , , , "If this listing is from the AS5300, this is the record that it relates to."))
			m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.CiscoButtonGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.SystemDefault, , , , "If this listing is from the Cisco, this is the record that it relates to."))

			' Returns the same object it stored in m_DbFields. A direct second call would replace
			' the cached collection with a new one.
			GetFields = m_DbFields
		End With
	End Function

	''' <summary>
	''' Cache shared by DBFields and GetFields. It stays Nothing until the first DBFields read.
	''' </summary>
	Private m_DbFields As DBFieldCollection
	''' <summary>
	''' Builds the collection lazily the first time it is read, then hands back the cached instance
	''' on every later call.
	''' </summary>
	Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
		Get
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			DBFields = m_DbFields
		End Get
	End Property

	''' <summary>
	''' Adds a unique constraint on the GUID column only. Fn is called with False because DataTable
	''' column names carry no table prefix.
	''' </summary>
	Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		Call CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
	End Sub

	''' <summary>
	''' The Site, organization, building and section links pass Rule.None for both delete and
	''' update. The DirectoryLine, StandardDirectory and Subscriber links pass Rule.Cascade. Under
	''' System.Data semantics, Cascade carries a parent delete or key change down to these listing
	''' rows, while None leaves them as they are.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID, False), Rule.None, Rule.None)
		OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID, False), Rule.None, Rule.None)
		Building.RelateToBuildingGUID(dsNew, TableName, Fn(Fields.BuildingGUID, False), Rule.None, Rule.None)
		PhoneBookSection.RelateToGuid(dsNew, TableName, Fn(Fields.PhoneBookSectionGUID, False), Rule.None, Rule.None)

		' Cascade rules mean that, within the DataSet, removing the related directory line also
		' removes the listings that point to it.
		DirectoryLine.RelateToDirectoryMainGuid(dsNew, TableName, Fn(Fields.DirectoryLineGUID, False), Rule.Cascade, Rule.Cascade)
		StandardDirectory.RelateToGUID(dsNew, TableName, Fn(Fields.StandardDirectoryGUID, False), Rule.Cascade, Rule.Cascade)
		SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID, False), Rule.Cascade, Rule.Cascade)
	End Sub

	''' <summary>
	''' Each call builds a single-column, non-unique index, so duplicate values such as a shared
	''' Telephone_Number are allowed. The column list covers six GUID columns and five lookup text
	''' columns, including MultipleListingGUID.
	''' </summary>
	Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID, False)})
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.OrganizationGUID, False)})
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BuildingGUID, False)})
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.PhoneBookSectionGUID, False)})
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.DirectoryLineGUID, False)})
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.StandardDirectoryGUID, False)})
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Telephone_Number, False)})
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Keyword, False)})
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Job_Title, False)})
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Civilian_Telephone_Number, False)})
		Call CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.MultipleListingGUID, False)})
	End Sub

	'Schema Indexer
	Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			' Looks the field up by the enum member's name. Only members that GetFields adds have
			' entries, because the names in the collection come from the same ToString.
			Return DBFields(WhichField.ToString)
		End Get
	End Property

	'Schema Functions
	Public ReadOnly Property Fn(ByVal WhichField As PhoneBookListing.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			' Uses PermName, the stored column name, rather than the enum text. With
			' IncludeTableInName True, the result becomes "PhoneBookListing." followed by that
			' name, for example for use in a joined query.
			Fn = Me.DBFieldItem(WhichField).PermName
			If IncludeTableInName = True Then Fn = TableName & "." & Fn
		End Get
	End Property

	''' <summary>
	''' Concatenates the qualified column, the operator and the value exactly as given, adding no
	''' spaces or quoting. For example, SQLJoin(Fields.Keyword, " = ", "'A'") gives
	''' "PhoneBookListing.&lt;PermName&gt; = 'A'", so callers must supply their own spacing and
	''' literal quoting.
	''' </summary>
	Public Function SQLJoin(ByVal WhichField As PhoneBookListing.Fields, ByVal [Operator] As String, ByVal Value As String) As String
		Return Fn(WhichField, True) & [Operator] & Value
	End Function

	Public ReadOnly Property Description() As String
		Get
			Return "Enter table description"
		End Get
	End Property

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Gives the cache interface the bare GUID column name, without a table prefix.
	''' </summary>
	Public ReadOnly Property FnGUID() As String Implements IClsCacheableTable.FnGUID
		Get
			Return Fn(Fields.GUID, False)
		End Get
	End Property

	Public ReadOnly Property FnVersionStamp() As String Implements IClsCacheableTable.FnVersionStamp
		Get
			Return "VersionStamp"
		End Get
	End Property

	''' <summary>
	''' Makes PhoneBookListing the referenced table: p_GUIDFieldToRelate in p_TableToRelate points
	''' at this table's GUID column. A throwaway instance is created only so the shared method can
	''' read TableName and Fn.
	''' </summary>
	Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
		Dim obj As New PhoneBookListing
		Call CreateForeignKey(p_dsNew, p_TableToRelate, obj.TableName, p_GUIDFieldToRelate, obj.Fn(Fields.GUID, False), DeleteRule, "", UpdateRule)
	End Sub

	''' <summary>
	''' Builds a relationship keyed on GUID whose string array holds only Telephone_Number. Other
	''' schemas can pass it as a field's relationship argument, the same way this class uses
	''' Site.GUIDRelationship.
	''' </summary>
	Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
		Dim obj As New PhoneBookListing
		Return New DBField.SchemaRelationship(obj, Fields.GUID.ToString, New String() {Fields.Telephone_Number.ToString})
	End Function
    ''' <summary>
    ''' Column identifiers whose ToString text is used both as the field name in GetFields and as
    ''' the key in DBFieldItem. Renaming a member therefore renames the column definition and every
    ''' lookup together.
    ''' </summary>
    Public Enum Fields
        GUID
        SiteGUID
        PhoneBookSectionGUID
        OrganizationGUID
        Telephone_Number
        Job_Title
        Personnel
        Office_Symbol
        BuildingGUID
        Room
        Sort_Order
        Keyword
        Publish_Listing
        Print_Building_Number
        Print_Organization_Code
        Font_Bold
        Font_Underline
        Font_Italic
        Indent_Level
        Blank_Lines_Above
        Trailing_Digit_Count
        Civilian_Telephone_Number
        Contact_Phone_Number
        DirectoryLineGUID
        StandardDirectoryGUID
        MultipleListingGUID
        SubscriberGUID
        Phone_Book_Miscellaneous_1
        Phone_Book_Miscellaneous_2
        Phone_Book_Miscellaneous_3
        Phone_Book_Miscellaneous_4
        Phone_Book_Miscellaneous_5
        Phone_Book_Memo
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
        AS5300PhoneGUID
        CiscoButtonGUID
        PhoneBookName
        EnsignDisplayKey
        CiscoDisplayKey
        BoldEnsignDisplayNameText
        BoldCiscoDisplayNameText
        BoldCairsDisplayNameText
        EnsignShowOnAlphabetic
        CiscoShowOnAlphabetic
        CairsShowOnAlphabetic
        DisplayOrder
        SiteID
        PhoneBookSiteGUID
        RelatedEntityGUID
    End Enum
End Class
End Namespace
