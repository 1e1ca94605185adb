' Defines the schema for a profile table and for three association tables that link profiles to
' menu keys, actions and sites. Each class builds its field collection from its Fields enum the
' first time DBFields is read, and caches it. Fn turns an enum member into the stored field name,
' optionally qualified with the table name, and the metadata, constraint and foreign-key methods
' all build on it. The association classes point their ProfileGUID columns at Profile.GUID through
' Profile's shared helpers, so Profile's field list must keep GUID. The constraint methods need
' the DataSet passed in to already hold a table under each class's TableName.
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema

Namespace Schema

#Region "Profile Schema"

	''' <summary>
	''' Profile owns the GUID that every association table below references. It also adds the
	''' profile-level metadata: custom relationship, display field, action control and copy command.
	''' </summary>
	Public Class Profile
		Inherits BaseSecurityTable
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements IClsChangedSchema

#Region " Fields "

#End Region

		''' <summary>
		''' Builds fresh metadata on every call. The Fn calls inside force the field collection to
		''' be built if it has not been yet.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim metaProps As New MetaSchemaProperties
			metaProps.ActionClass.Add("Profiles")
			metaProps.ActionClass.Add("Users")
			' Links Profile's GUID field name to the table named UserProfileAssoc. The far column
			' name comes from UserProfileAssociation's enum member name, not from a PermName
			' lookup, so it must equal that table's stored field name.
			metaProps.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.GUID), "UserProfileAssoc", UserProfileAssociation.Fields.ProfileGUID.ToString))
			metaProps.PrimaryDisplayFieldList.Add(Fn(Fields.Profile_Name))
			metaProps.CustomControlList.Add(CreateProfileActionControl())
			' The copy command is registered under the key "Profiles.INSERT.Copy", which pairs
			' with the "Profiles" action class added above.
			metaProps.CustomCommands.Add(Unique.Meta.Custom.CopyProfile.GetMetadata("Profiles.INSERT.Copy"))
			Return metaProps
		End Function

		''' <summary>
		''' Only ControlKey is set here; the relationship carries no other configuration from this
		''' class.
		''' </summary>
		Private Function CreateProfileActionControl() As CustomControlRelationship
			Dim customControl As New CustomControlRelationship
			customControl.ControlKey = "Profile Actions"
			Return customControl
		End Function

#Region " Public Properties "

		Public Overloads ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' <summary>
		''' Default indexer, so prof(Profile.Fields.GUID) works. It looks fields up by the enum
		''' member's ToString, so the name given to each DBField in GetFields must match that enum
		''' name exactly.
		''' </summary>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Profile.Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		Public Overloads ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' The collection is built lazily and cached per instance. Each new Profile, such
				' as the temporary ones made by the shared helpers, builds its own.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Returns the field's PermName, not the enum name. With IncludeTableInName True,
		''' Fields.Profile_Name gives "&lt;TableName&gt;.&lt;PermName&gt;", which suits SQL that
		''' joins several tables.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim strFn As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					strFn = TableName & "." & strFn
				End If
				Return strFn
			End Get
		End Property
#End Region


		''' <summary>
		''' Assigns m_DbFields itself as well as returning it, so the assignment in DBFields stores
		''' the same object. The order of the Add calls sets the field order of the collection.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection

			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

			' Profile_Name is the field made unique in CreateTableConstraints and registered as
			' the primary display field in GetMetaProperties.
			m_DbFields.Add(New DBField(TableName, Fields.Profile_Name.ToString, True, GetType(String), 50, DbFieldDefault.NotNullNoDefault, Nothing, Nothing, Nothing, "Provides the Name of the Profile for the current user.") _
			  )

			m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 0, DbFieldDefault.NotNullNoDefault, Nothing, Nothing, Nothing, "Provides additional information about the currently selected user."))

			m_DbFields.Add(New DBField(TableName, Fields.Limit_By_Ownership.ToString, True, GetType(Boolean), 0, DbFieldDefault.NotNullNoDefault, Nothing, Nothing, Nothing, "Provides information regarding the limit By Ownership."))

			m_DbFields.Add(New DBField(TableName, Fields.Disabled.ToString, True, GetType(Boolean), 0, DbFieldDefault.NotNullNoDefault, Nothing, Nothing, Nothing, "The current user cannot access the system if TRUE."))
			' Set False for the profiles the database creator adds (CAIRSDBDefaults.CreateProfileIfMissing).
			m_DbFields.Add(New DBField(TableName, Fields.Custom_Profile.ToString, True, GetType(Boolean), 0, DbFieldDefault.boolean_False))

			Return m_DbFields
		End Function

		''' <summary>
		''' Each member's ToString becomes a field name and the lookup key in DBFieldItem. Renaming
		''' a member therefore renames the column and every lookup made through it.
		''' </summary>
		Public Enum Fields
			GUID
			Profile_Name
			Description
			Limit_By_Ownership
			Disabled
			Custom_Profile
		End Enum


		''' <summary>
		''' Builds a name without consulting DBFields, PermName or TableName. Element 0 gives the
		''' bare name, so (Hist_View_Base, 0) yields "Hist_View_Base", while (Hist_View_Base, 3)
		''' yields "Hist_View_Base3".
		''' </summary>
		Public ReadOnly Property FnExtra(ByVal whichExtraField As ExtraFields, ByVal elementNumber As Byte) As String
			Get
				If elementNumber = 0 Then
					Return whichExtraField.ToString
				Else
					Return (whichExtraField.ToString & elementNumber)
				End If
			End Get
		End Property

		''' <summary>
		''' GetFields adds none of these members, so they cannot be reached through DBFieldItem or
		''' Fn, only through FnExtra. Their spelling, as it stands, is the produced name.
		''' </summary>
		Public Enum ExtraFields
			Pend_Submit_Man_Rev
			Accept_Site_Implicit_Standard_Profile

			Hist_View_Base
			Reject_Site_Change_Authority
			Submit_To_Site_Change_Authority
			Oraganization_Acronym
		End Enum

		''' <summary>
		''' Profile declares no outgoing foreign keys; the association tables create theirs against
		''' Profile.GUID.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		''' <summary>
		''' Adds two separate single-column unique constraints. Two profiles may not share a name,
		''' and GUIDs stay distinct even without a separately declared key.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Profile_Name))
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		''' <summary>
		''' This is Shared so the association tables can point their foreign keys at Profile.GUID
		''' without holding a Profile instance. A temporary Profile is created only to read the
		''' table and field names. UpdateRule defaults to Cascade, DeleteRule to None.
		''' </summary>
		Friend Shared Sub RelateToProfileGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.Cascade)
			Dim prof As New Profile
			' The delete and update rules are passed straight through to CreateForeignKey. Every
			' caller in this file passes Cascade for both, overriding the None default for
			' deletes.
			CreateForeignKey(p_dsNew, p_TableToRelate, prof.TableName, p_FieldToRelate, prof.Fn(Profile.Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub

		''' <summary>
		''' Builds a throwaway Profile on each call so field definitions elsewhere can reference
		''' Profile.GUID. It names Profile_Name in the accompanying field list, using enum names
		''' rather than PermNames.
		''' </summary>
		Public Overloads Shared Function GUIDRelationship() As DBField.SchemaRelationship
			Dim prof As IClsDataDefinition = New Profile
			Return New DBField.SchemaRelationship(prof, Fields.GUID.ToString, New String() {Fields.Profile_Name.ToString})
		End Function


		''' <summary>
		''' Profile is the only table here that reports itself visible; the three association tables
		''' return False.
		''' </summary>
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				Return "Provides information regarding the current user including Profile Name and Description.  Provides the Name of The System Administrator.  Also provides Limit and Access Restrictions."
			End Get
		End Property

		''' <summary>
		''' Returns a collection of tuples that represent the changes to the schema in this table
		''' </summary>
		Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
			' Each entry pairs a field name with a date value. None of these names appear in the
			' current Fields enum, so they describe schema changes rather than live fields.
			Dim changes As New List(Of Utility.ChangeSchemaItem)

			changes.Add(New Utility.ChangeSchemaItem("UCE_Error_Messages", #2/16/2012#))
			changes.Add(New Utility.ChangeSchemaItem("Minimum_Severity_To_Notify", #2/1/2012#))
			changes.Add(New Utility.ChangeSchemaItem("Is_System_Administrator", #6/14/2012#))
			changes.Add(New Utility.ChangeSchemaItem("Window_Service_Account", #6/14/2012#))
			changes.Add(New Utility.ChangeSchemaItem("Limit_By_Site", #6/14/2012#))
			changes.Add(New Utility.ChangeSchemaItem("UCE_Notifications", #6/14/2012#))
			changes.Add(New Utility.ChangeSchemaItem("Limit_By_Organization", #6/14/2012#))
			changes.Add(New Utility.ChangeSchemaItem("Limit_By_Dialing_Plan", #6/14/2012#))
			changes.Add(New Utility.ChangeSchemaItem("Is_Third_Party_API_Connection", #6/14/2012#))
			Return changes
		End Function

	End Class

	''' <summary>
	''' Interconnects Profiles and Menu Keys to controll the actions linked to these profiles  
	''' </summary>
	Public Class ProfileMenuAssociation
		Inherits BaseSecurityTable
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
#Region " Fields "

		''' <summary>
		''' ProfileGUID, SystemID and MenuKey together identify a row (see CreateTableConstraints).
		''' Enabled and Visible hold the per-profile menu settings.
		''' </summary>
		Public Enum Fields
			GUID
			ProfileGUID
			SystemID
			MenuKey
			Enabled
			Visible
			''' <summary>Set on a menu row the profile had none for, written when the profile is saved (001 FrmProfileMenuActionListDetail).</summary>
			IsDataUpdatePending
		End Enum

#End Region

		''' <summary>
		''' ProfileGUID and MenuKey are listed by PermName as the fields sync needs. SystemID is not
		''' among them.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim metaProps As New MetaSchemaProperties
			metaProps.ActionClass.Add("Users")
			metaProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.ProfileGUID))
			metaProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.MenuKey))
			Return metaProps
		End Function

#Region " Public Properties "

		Public Overloads ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As ProfileMenuAssociation.Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		Public Overloads ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' Lazy build, as in Profile. GetFields here creates the collection itself.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As ProfileMenuAssociation.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim strFn As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					strFn = TableName & "." & strFn
				End If
				Return strFn
			End Get
		End Property

		''' <summary>
		''' This returns Fn(WhichField, True) &amp; Operator &amp; Value, with Value appended exactly as
		''' given. For example, "=" and a Value of "X.GUID" yield
		''' "&lt;TableName&gt;.&lt;PermName&gt;=X.GUID".
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As ProfileMenuAssociation.Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return (Fn(WhichField, True) & [Operator] & Value)
		End Function
#End Region


		''' <summary>
		''' ProfileGUID carries Profile.GUIDRelationship, tying it to Profile.GUID at the field
		''' level as well as through the foreign key. IsDataUpdatePending is the only field given
		''' False in the third argument and no default setting.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection

			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

			m_DbFields.Add(New DBField(TableName, Fields.ProfileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NotNullNoDefault, Profile.GUIDRelationship))
			m_DbFields.Add(New DBField(TableName, Fields.SystemID.ToString, True, GetType(Integer), 0, DbFieldDefault.NotNullNoDefault))
			m_DbFields.Add(New DBField(TableName, Fields.MenuKey.ToString, True, GetType(String), 100, DbFieldDefault.NotNullNoDefault))
			m_DbFields.Add(New DBField(TableName, Fields.Enabled.ToString, True, GetType(Boolean), 0, DbFieldDefault.NotNullNoDefault))

			m_DbFields.Add(New DBField(TableName, Fields.Visible.ToString, True, GetType(Boolean), 0, DbFieldDefault.NotNullNoDefault))
			m_DbFields.Add(New DBField(TableName, Fields.IsDataUpdatePending.ToString, False, GetType(Boolean)))

			Return m_DbFields
		End Function

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Cascade on both rules, so deleting or re-keying a profile's GUID carries through to
			' its menu rows.
			Profile.RelateToProfileGUID(dsNew, TableName, Fn(Fields.ProfileGUID), Rule.Cascade, Rule.Cascade)
		End Sub

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' The unique key spans three columns. For one profile, rows (P, 1, "File") and (P, 2,
			' "File") may coexist, but a second (P, 1, "File") violates the constraint.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.ProfileGUID), Fn(Fields.SystemID), Fn(Fields.MenuKey))
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				Return "Establishes an Association between Profile and Menu Key."
			End Get
		End Property

	End Class

	''' <summary>
	''' Provides an Association between Profile and Action
	''' </summary>
	''' <remarks>Based upon Profile Security Menu</remarks>
	Public Class ProfileActionAssociation
		Inherits BaseSecurityTable
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

#Region " Fields "

		''' <summary>
		''' Unlike the menu association there is no SystemID, so an action key is unique per profile
		''' across all systems.
		''' </summary>
		Public Enum Fields
			GUID
			ProfileGUID
			ActionKey
			Enabled
			Visible
		End Enum

#End Region

		''' <summary>
		''' Registers the Users and Profiles action classes. It adds no sync fields, unlike
		''' ProfileMenuAssociation.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim metaProps As New MetaSchemaProperties
			metaProps.ActionClass.Add("Users")
			metaProps.ActionClass.Add("Profiles")
			Return metaProps
		End Function

#Region " Public Properties "

		Public Overloads ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As ProfileActionAssociation.Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		Public Overloads ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					' The collection must exist before GetFields runs, because this class's
					' GetFields adds to m_DbFields without creating it. Without this line the
					' first Add would throw a NullReferenceException.
					m_DbFields = New DBFieldCollection
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As ProfileActionAssociation.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim strFn As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					strFn = TableName & "." & strFn
				End If
				Return strFn
			End Get
		End Property

		''' <summary>
		''' This returns Fn(WhichField, True) &amp; Operator &amp; FieldToJoin, with FieldToJoin inserted
		''' as given.
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As ProfileActionAssociation.Fields, ByVal [Operator] As String, ByVal FieldToJoin As String) As String
			Return (Fn(WhichField, True) & [Operator] & FieldToJoin)
		End Function
#End Region


		''' <summary>
		''' Precondition: m_DbFields must already hold an empty collection, which DBFields
		''' guarantees. Calling this directly on a fresh instance would fail on the first Add.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

			m_DbFields.Add(New DBField(TableName, Fields.ProfileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NotNullNoDefault, Profile.GUIDRelationship))

			m_DbFields.Add(New DBField(TableName, Fields.ActionKey.ToString, True, GetType(String), 100, DbFieldDefault.NotNullNoDefault, Nothing, Nothing, Nothing,
					  "Provides the Action Key for the Profile Action Association."))
			m_DbFields.Add(New DBField(TableName, Fields.Enabled.ToString, True, GetType(Boolean), 0, DbFieldDefault.NotNullNoDefault, Nothing, Nothing, Nothing,
					  "Enables the Profile Action Association when True."))
			m_DbFields.Add(New DBField(TableName, Fields.Visible.ToString, True, GetType(Boolean), 0, DbFieldDefault.NotNullNoDefault, Nothing, Nothing, Nothing,
					  "Enables Visible for the Profile Action Association."))

			Return m_DbFields
		End Function

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			' Same cascade behaviour as the menu association, so a deleted profile takes its
			' action rows with it.
			Profile.RelateToProfileGUID(dsNew, TableName, Fn(Fields.ProfileGUID), Rule.Cascade, Rule.Cascade)
		End Sub

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' Each profile may hold an action key once; a second row for the same pair violates
			' the constraint.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.ProfileGUID), Fn(Fields.ActionKey))
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				Return "Establishes an Association between the Profile and Action."
			End Get
		End Property

	End Class


	Partial Public Class ProfileSiteAssociation
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema
		Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema

#Region " Fields "

#End Region

		''' <summary>
		''' Registers the Users and Site action classes for profile-to-site links.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim metaProps As New MetaSchemaProperties
			metaProps.ActionClass.Add("Users")
			metaProps.ActionClass.Add("Site")
			Return metaProps
		End Function

#Region " Public Properties "

		''' <summary>
		''' One property answers TableName for three interfaces, so callers using any of them see
		''' the same table.
		''' </summary>
		Public Overloads ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName, Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.TableName
			Get
				Return Me.TblName
			End Get
		End Property

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As ProfileSiteAssociation.Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property

		Public Overloads ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public ReadOnly Property Fn(ByVal WhichField As ProfileSiteAssociation.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim strFn As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					strFn = TableName & "." & strFn
				End If
				Return strFn
			End Get
		End Property

#End Region


		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection

			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

			m_DbFields.Add(New DBField(TableName, Fields.ProfileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NotNullNoDefault, Profile.GUIDRelationship))
			' SiteGUID is tied to the site table at field level, mirroring the ProfileGUID link on
			' the line above.
			m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NotNullNoDefault, Site.GUIDRelationship(Nothing, False), Nothing, Nothing, "Identifies the Site for the Association with Profile."))

			Return m_DbFields
		End Function

		Public Enum Fields
			GUID
			ProfileGUID
			SiteGUID
		End Enum

		''' <summary>
		''' The profile side cascades deletes and updates. The site side uses None for both, so site
		''' changes are not carried into these rows.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			Profile.RelateToProfileGUID(dsNew, TableName, Fn(Fields.ProfileGUID), Rule.Cascade, Rule.Cascade)
			Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
		End Sub

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
			' GUID is unique on its own, and each profile-site pair may appear only once.
			CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.ProfileGUID), Fn(Fields.SiteGUID))
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		''' <summary>
		''' Returns the enum name, not Fn's PermName, so it matches the stored column only while the
		''' two names agree.
		''' </summary>
		Public ReadOnly Property ProfileGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.ProfileGuidFieldName
			Get
				Return Fields.ProfileGUID.ToString
			End Get
		End Property

		Public ReadOnly Property SiteGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
			Get
				Return Fields.SiteGUID.ToString
			End Get
		End Property

		''' <summary>
		''' Through the profile interface the record field is the other side of the link, the site.
		''' </summary>
		Public ReadOnly Property RecordGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.RecordGuidFieldName
			Get
				Return Fields.SiteGUID.ToString
			End Get
		End Property

		''' <summary>
		''' Through the site interface the record field is the profile.
		''' </summary>
		Private ReadOnly Property SiteRecordGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
			Get
				' Being Private, this is reachable only through an IClsSiteAssociationSchema
				' reference. The public RecordGuidFieldName answers for the profile interface
				' instead.
				Return Fields.ProfileGUID.ToString
			End Get
		End Property

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return False
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				Return "Estalishes as Association between Profile and Site."
			End Get
		End Property
	End Class

#End Region
End Namespace
