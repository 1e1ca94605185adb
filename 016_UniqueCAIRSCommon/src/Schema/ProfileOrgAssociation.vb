' Describes the table that associates profiles with organizations. It holds a row GUID, a
' ProfileGUID tied to Profile, and an OrganizationGUID tied to OrgData. The class implements
' IClsProfileAssociationSchema, so code that handles profile associations through that interface
' can read its table name and the names of its profile and record columns. Fields are built once,
' on the first read of DBFields, and found afterwards by Fields enum name through DBFieldItem, Fn
' and SQLJoin. Constraint setup on a DataSet makes the row GUID unique and each profile and
' organization pair unique.
#Region "Imports"

Imports Unique.CoreBase
Imports Unique.dataaccess
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.CAIRS.Schema

#End Region


Namespace Schema

Partial Public Class ProfileOrgAssociation
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition
	Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema

	Public Function GetMetaProperties() As UNIQUE.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Prop As New Meta.DBSchema.MetaSchemaProperties
		Prop.ActionClass.Add("Users")
		' Listed under both "Users" and "Organization". It is the only class in these files with
		' two action classes.
		Prop.ActionClass.Add("Organization")
        Return Prop
	End Function


#Region "Standard Schema Object Properties"

	''' <summary>
	''' One property answers the table name members of both interfaces.
	''' </summary>
	Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.TableName
		Get
			Return TblName
		End Get
	End Property

	Public Enum Fields
		GUID
		ProfileGUID
		OrganizationGUID
	End Enum

	Default Public ReadOnly Property DBFieldItem(WhichField As ProfileOrgAssociation.Fields) As DBField
		Get
			' The key is the enum member name, which GetFields also uses when naming each DBField.
			Return DBFields(WhichField.ToString())
		End Get
	End Property

	Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
            ' The collection is built lazily, and GetFields also assigns m_DbFields, so both
            ' assignments hold the same collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	Public ReadOnly Property Fn(WhichField As ProfileOrgAssociation.Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			Dim ret As String = Me.DBFieldItem(WhichField).PermName
			' With the prefix, TableName T and PermName P yield "T.P".
			If IncludeTableInName Then ret = TableName & "." & ret
			Return ret
		End Get
	End Property

	Public Function SQLJoin(WhichField As ProfileOrgAssociation.Fields, [Operator] As String, Value As String) As String
		' The result is the qualified name, the operator and Value joined as given, with no added
		' spaces or quoting.
		Return Me.Fn(WhichField, True) & [Operator] & Value
	End Function

	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		
		m_DbFields.Add(New DBField(TableName, ProfileOrgAssociation.Fields.GUID.ToString, True, GetType(Guid)))
		m_DbFields.Add(New DBField(TableName, ProfileOrgAssociation.Fields.ProfileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultKnownValue, Profile.GUIDRelationship))
		' OrgData.GUIDRelationship is given the string "Organization_Name", while the profile
		' column uses the parameterless Profile.GUIDRelationship.
		m_DbFields.Add(New DBField(TableName, ProfileOrgAssociation.Fields.OrganizationGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultKnownValue, OrgData.GUIDRelationship("Organization_Name"), , , "Identifies the Organization for the Profile Organization Association."))

		Return m_DbFields
	End Function
	
	Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Profile.RelateToProfileGUID(dsNew, TableName, Fn(ProfileOrgAssociation.Fields.ProfileGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        ' The organization relation passes Rule.None and then Rule.Cascade, while the profile
        ' relation passes Cascade for both arguments.
        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(ProfileOrgAssociation.Fields.OrganizationGUID), System.Data.Rule.None, System.Data.Rule.Cascade)
	End Sub

	Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(ProfileOrgAssociation.Fields.GUID)})
		' A profile can be associated with a given organization only once. GUID is also unique on
		' its own.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(ProfileOrgAssociation.Fields.ProfileGUID), Fn(ProfileOrgAssociation.Fields.OrganizationGUID)})
	End Sub

	Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub

	Public ReadOnly Property ProfileGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.ProfileGuidFieldName
		Get
			' Returns the enum member name rather than the PermName that Fn returns.
			Return ProfileOrgAssociation.Fields.ProfileGUID.ToString
		End Get
	End Property
	
	Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.RecordGuidFieldName
		Get
			' OrganizationGUID is the column that identifies the associated record.
			Return ProfileOrgAssociation.Fields.OrganizationGUID.ToString
		End Get
	End Property

   Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return "Establishes an Association between Profile and Organization."
		End Get
	End Property

#End Region	'Standard Schema Object Properties
	
End Class

End Namespace
