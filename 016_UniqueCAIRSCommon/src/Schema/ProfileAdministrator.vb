' Describes the table that links a profile to an administrator profile. Both of its columns are
' GUIDs, and each is tied to Profile through Profile.GUIDRelationship. The field list is built
' once, on the first read of DBFields, and reused after that by DBFieldItem, Fn and SQLJoin, which
' all find a field by the name of a Fields enum member. Schema setup calls CreateTableConstraints
' and CreateForeignKeyConstraints on a DataSet that already holds this table. Together they add
' one unique pair constraint and two relations to Profile.
#Region "Imports"

Imports Unique.CoreBase
Imports Unique.dataaccess
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.CAIRS.Schema

#End Region


Namespace Schema

Partial Public Class ProfileAdministrator
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition
	
    Public Function GetMetaProperties() As UNIQUE.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim Prop As New Meta.DBSchema.MetaSchemaProperties
		' A new properties object is built on every call, carrying the single action class
		' "Users".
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
		AdministratorProfileGUID
		ProfileGUID
	End Enum

	Default Public ReadOnly Property DBFieldItem(WhichField As ProfileAdministrator.Fields) As DBField
		Get
			' The key is the enum member's name, and GetFields names each DBField with ToString of
			' the same member, so the two stay matched.
			Return DBFields(WhichField.ToString())
		End Get
	End Property

	Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The collection is built only on first access. GetFields also assigns m_DbFields
			' itself, so this assignment stores the same collection again.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	Public ReadOnly Property Fn(WhichField As ProfileAdministrator.Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			Dim ret As String = Me.DBFieldItem(WhichField).PermName
			' With the prefix, a TableName T and a PermName P give "T.P". Without it, only P is
			' returned.
			If IncludeTableInName Then ret = TableName & "." & ret
			Return ret
		End Get
	End Property

	Public Function SQLJoin(WhichField As ProfileAdministrator.Fields, [Operator] As String, Value As String) As String
		' The parts are joined with no spaces or quoting. SQLJoin(ProfileGUID, "=", "x") gives
		' "<TableName>.<PermName>=x", so the caller supplies any formatting that Value needs.
		Return Me.Fn(WhichField, True) & [Operator] & Value
	End Function

	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		
		m_DbFields.Add(New DBField(TableName, ProfileAdministrator.Fields.AdministratorProfileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultKnownValue, Profile.GUIDRelationship))
		m_DbFields.Add(New DBField(TableName, ProfileAdministrator.Fields.ProfileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultKnownValue, Profile.GUIDRelationship, , , "Identifies the Profile for the Profile Administrator."))

		Return m_DbFields
	End Function
	
	Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' The two columns get different rule arguments: Rule.None for ProfileGUID and Rule.Cascade
		' for AdministratorProfileGUID. Only the administrator column is given cascading rules.
		Profile.RelateToProfileGUID(dsNew, TableName, Fn(ProfileAdministrator.Fields.ProfileGUID), System.Data.Rule.None, System.Data.Rule.None)
		Profile.RelateToProfileGUID(dsNew, TableName, Fn(ProfileAdministrator.Fields.AdministratorProfileGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
	End Sub

	Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' A profile can be paired with a given administrator profile at most once. dsNew must
		' already contain the table named TableName.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(ProfileAdministrator.Fields.ProfileGUID), Fn(ProfileAdministrator.Fields.AdministratorProfileGUID)})
	End Sub

	''' <summary>
	''' Adds nothing, so this table gets no indexes beyond what its constraints create.
	''' </summary>
	Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return "Establishes an Association between Profile and the Administrator."
		End Get
	End Property

#End Region	'Standard Schema Object Properties
	
End Class

End Namespace
