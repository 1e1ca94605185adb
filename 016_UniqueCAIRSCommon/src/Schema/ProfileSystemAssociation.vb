' Describes the table that associates a profile with an Integer SystemID, alongside a row GUID and
' a ProfileGUID tied to Profile. The field list is built once, on the first read of DBFields, and
' shared by DBFieldItem, Fn and SQLJoin, which find fields by Fields enum name. Constraint setup
' relates only ProfileGUID to another table and makes each profile and system pair unique. Unlike
' the number plan and organization associations, it does not implement
' IClsProfileAssociationSchema.
#Region "Imports"

Imports Unique.CoreBase
Imports Unique.dataaccess
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.CAIRS.Schema

#End Region


Namespace Schema

Partial Public Class ProfileSystemAssociation
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition
	
    Public Function GetMetaProperties() As UNIQUE.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim Prop As New Meta.DBSchema.MetaSchemaProperties
		' A new properties object is returned on each call, with the single action class "Users".
		Prop.ActionClass.Add("Users")
		Return Prop
    End Function


#Region "Standard Schema Object Properties"

	Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property

	Public Enum Fields
		GUID
		ProfileGUID
		SystemID
	End Enum

	Default Public ReadOnly Property DBFieldItem(WhichField As ProfileSystemAssociation.Fields) As DBField
		Get
			' The enum member name is the lookup key, matching the names that GetFields assigns.
			Return DBFields(WhichField.ToString())
		End Get
	End Property

	Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The collection is built on first access only, and GetFields stores it in m_DbFields
			' as well.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	Public ReadOnly Property Fn(WhichField As ProfileSystemAssociation.Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			Dim ret As String = Me.DBFieldItem(WhichField).PermName
			' TableName T and PermName P give "T.P" when the prefix is requested.
			If IncludeTableInName Then ret = TableName & "." & ret
			Return ret
		End Get
	End Property

	Public Function SQLJoin(WhichField As ProfileSystemAssociation.Fields, [Operator] As String, Value As String) As String
		' The operator and Value are appended verbatim, so the caller supplies any spacing or
		' quoting.
		Return Me.Fn(WhichField, True) & [Operator] & Value
	End Function

	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		
		m_DbFields.Add(New DBField(TableName, ProfileSystemAssociation.Fields.GUID.ToString, True, GetType(Guid)))
		m_DbFields.Add(New DBField(TableName, ProfileSystemAssociation.Fields.ProfileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultKnownValue, Profile.GUIDRelationship))
		' SystemID is a plain Integer with no relationship, so it gets no foreign key in
		' CreateForeignKeyConstraints.
		m_DbFields.Add(New DBField(TableName, ProfileSystemAssociation.Fields.SystemID.ToString, True, GetType(Integer), 0, DbFieldDefault.DefaultKnownValue, Nothing, , , "Provides the System ID for the Association with the Profile."))

		Return m_DbFields
	End Function
	
	Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' Both rule arguments are Rule.Cascade.
		Profile.RelateToProfileGUID(dsNew, TableName, Fn(ProfileSystemAssociation.Fields.ProfileGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
	End Sub

	Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(ProfileSystemAssociation.Fields.GUID)})
		' GUID is unique on its own, and a profile can hold a given SystemID at most once. dsNew
		' must already contain this table.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(ProfileSystemAssociation.Fields.ProfileGUID), Fn(ProfileSystemAssociation.Fields.SystemID)})
	End Sub

	Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return "Establishes an Association between Profile and the System."
		End Get
	End Property

#End Region	'Standard Schema Object Properties
	
End Class

End Namespace
