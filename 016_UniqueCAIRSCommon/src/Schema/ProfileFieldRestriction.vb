' Describes the table that holds per-profile restrictions on single fields. Each row names a
' profile, a table and a field, plus four Boolean flags for global changing, order changing, order
' viewing and reporting. The field list is built once, on the first read of DBFields, and shared
' by DBFieldItem, Fn and SQLJoin, which find fields by the Fields enum name. Constraint setup on a
' DataSet allows one row per profile, table and field, and relates ProfileGUID to Profile with
' cascading rules. The table has no GUID key column of its own and is marked visible to the user.
#Region "Imports"

Imports Unique.CoreBase
Imports Unique.dataaccess
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.CAIRS.Schema

#End Region


Namespace Schema

Partial Public Class ProfileFieldRestriction
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition
	
    Public Function GetMetaProperties() As UNIQUE.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim Prop As New Meta.DBSchema.MetaSchemaProperties
		' A new properties object is made on every call, tagged with the single action class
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
		ProfileGUID
		Table_Name
		Field_Name
		Restrict_Global_Changing
		Restrict_Order_Changing
		Restrict_Order_Viewing
		Restrict_Reporting
	End Enum

	Default Public ReadOnly Property DBFieldItem(WhichField As ProfileFieldRestriction.Fields) As DBField
		Get
			' Enum member names double as field keys. Renaming a member changes both this lookup
			' and the name GetFields registers, because both use ToString of that member.
			Return DBFields(WhichField.ToString())
		End Get
	End Property

	Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The collection is built lazily on first access. GetFields assigns m_DbFields too, so
			' the result stored here is the same collection.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	Public ReadOnly Property Fn(WhichField As ProfileFieldRestriction.Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			Dim ret As String = Me.DBFieldItem(WhichField).PermName
			' For example, TableName T and PermName P give "T.P" when IncludeTableInName is True,
			' and "P" when it is False.
			If IncludeTableInName Then ret = TableName & "." & ret
			Return ret
		End Get
	End Property

	Public Function SQLJoin(WhichField As ProfileFieldRestriction.Fields, [Operator] As String, Value As String) As String
		' Value is appended as given, with no spaces added. Operator "=" and Value "1" give
		' "<TableName>.<PermName>=1".
		Return Me.Fn(WhichField, True) & [Operator] & Value
	End Function

	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		
		m_DbFields.Add(New DBField(TableName, ProfileFieldRestriction.Fields.ProfileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultKnownValue, Profile.GUIDRelationship))
		' The table and field name columns are strings sized 256. The GUID and Boolean columns
		' pass size 0.
		m_DbFields.Add(New DBField(TableName, ProfileFieldRestriction.Fields.Table_Name.ToString, True, GetType(String), 256, DbFieldDefault.DefaultKnownValue, Nothing, , , "Provides the Table Name for the Profile Field Restriction."))
		m_DbFields.Add(New DBField(TableName, ProfileFieldRestriction.Fields.Field_Name.ToString, True, GetType(String), 256, DbFieldDefault.DefaultKnownValue, Nothing, , , "Provides the Field Name for the Profile Field Restriction."))
		m_DbFields.Add(New DBField(TableName, ProfileFieldRestriction.Fields.Restrict_Global_Changing.ToString, True, GetType(Boolean), 0, DbFieldDefault.DefaultKnownValue, Nothing, , , "Allows Restriction of Global Changing for Profile Field Restriction."))
		m_DbFields.Add(New DBField(TableName, ProfileFieldRestriction.Fields.Restrict_Order_Changing.ToString, True, GetType(Boolean), 0, DbFieldDefault.DefaultKnownValue, Nothing, , , "Allows Restriction of Order Changing for Profile Field Restriction."))
		m_DbFields.Add(New DBField(TableName, ProfileFieldRestriction.Fields.Restrict_Order_Viewing.ToString, True, GetType(Boolean), 0, DbFieldDefault.DefaultKnownValue, Nothing, , , "Allows Restriction of Order Viewing for Profile Field Restriction."))
		m_DbFields.Add(New DBField(TableName, ProfileFieldRestriction.Fields.Restrict_Reporting.ToString, True, GetType(Boolean), 0, DbFieldDefault.DefaultKnownValue, Nothing, , , "Allows Restriction of Reporting for Profile Field Restriction."))

		Return m_DbFields
	End Function
	
	Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' Both rule arguments are Rule.Cascade, and ProfileGUID is the only column related to
		' another table.
		Profile.RelateToProfileGUID(dsNew, TableName, Fn(ProfileFieldRestriction.Fields.ProfileGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
	End Sub

	Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' A profile can hold at most one restriction row for a given table and field pair, and the
		' four flags describe that single combination. dsNew must already contain this table.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(ProfileFieldRestriction.Fields.ProfileGUID), Fn(ProfileFieldRestriction.Fields.Table_Name), Fn(ProfileFieldRestriction.Fields.Field_Name)})
	End Sub

	Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			' Returns True, while every other schema class in these files returns False.
			Return True
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return ""
		End Get
	End Property

#End Region	'Standard Schema Object Properties
	
End Class

End Namespace
