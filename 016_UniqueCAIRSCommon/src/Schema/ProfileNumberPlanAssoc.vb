' Describes the table that associates profiles with number plans. It holds a row GUID, a
' ProfileGUID tied to Profile, and a NumberPlanGUID tied to NumberPlanMain. Besides the common
' schema interfaces, it implements IClsProfileAssociationSchema and exposes its table name, the
' profile column name and the associated record column name. Code that handles profile
' associations through that interface can then reach this table without knowing its fields. The
' field list is built lazily on the first read of DBFields and reused by the lookup helpers.
#Region "Imports"

Imports Unique.CoreBase
Imports Unique.dataaccess
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.CAIRS.Schema

#End Region


Namespace Schema

Partial Public Class ProfileNumberPlanAssoc
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition
	Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema
	
    Public Function GetMetaProperties() As UNIQUE.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim Prop As New Meta.DBSchema.MetaSchemaProperties
		' Each call returns a fresh properties object listing only "Users".
		Prop.ActionClass.Add("Users")
		Return Prop
    End Function


#Region "Standard Schema Object Properties"

	''' <summary>
	''' This one property serves as the table name member of both implemented interfaces.
	''' </summary>
	Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.TableName
		Get
			Return TblName
		End Get
	End Property

	Public Enum Fields
		GUID
		ProfileGUID
		NumberPlanGUID
	End Enum

	Default Public ReadOnly Property DBFieldItem(WhichField As ProfileNumberPlanAssoc.Fields) As DBField
		Get
			' The lookup uses the enum member name, matching the name that GetFields gives each
			' DBField.
			Return DBFields(WhichField.ToString())
		End Get
	End Property

	Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The collection is built on first access only, and GetFields also stores it in
			' m_DbFields.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	Public ReadOnly Property Fn(WhichField As ProfileNumberPlanAssoc.Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			Dim ret As String = Me.DBFieldItem(WhichField).PermName
			' TableName T and PermName P give "T.P" when prefixed.
			If IncludeTableInName Then ret = TableName & "." & ret
			Return ret
		End Get
	End Property

	Public Function SQLJoin(WhichField As ProfileNumberPlanAssoc.Fields, [Operator] As String, Value As String) As String
		' The parts are concatenated with nothing between them, so the operator must carry any
		' spacing and Value any quoting.
		Return Me.Fn(WhichField, True) & [Operator] & Value
	End Function

	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		
		' The row GUID uses the short DBField constructor, passing no size, default, relationship
		' or description.
		m_DbFields.Add(New DBField(TableName, ProfileNumberPlanAssoc.Fields.GUID.ToString, True, GetType(Guid)))
		m_DbFields.Add(New DBField(TableName, ProfileNumberPlanAssoc.Fields.ProfileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultKnownValue, Profile.GUIDRelationship))
		m_DbFields.Add(New DBField(TableName, ProfileNumberPlanAssoc.Fields.NumberPlanGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultKnownValue, NumberPlanMain.GUIDRelationship, , , "Identifies the Dial Plan for the Association with Profile Dial Plan."))

		Return m_DbFields
	End Function
	
	Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		Profile.RelateToProfileGUID(dsNew, TableName, Fn(ProfileNumberPlanAssoc.Fields.ProfileGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
		' RelateToDialPlanGuid takes a single rule argument, here Cascade, while the Profile
		' relation above passes Cascade twice.
		NumberPlanMain.RelateToDialPlanGuid(dsNew, TableName, Fn(ProfileNumberPlanAssoc.Fields.NumberPlanGUID), System.Data.Rule.Cascade)
	End Sub

	Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		' There are two separate constraints: the GUID alone identifies a row, and the profile and
		' plan pair cannot repeat, so one plan is linked to a given profile at most once.
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(ProfileNumberPlanAssoc.Fields.GUID)})
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(ProfileNumberPlanAssoc.Fields.ProfileGUID), Fn(ProfileNumberPlanAssoc.Fields.NumberPlanGUID)})
	End Sub

	Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub

	Public ReadOnly Property ProfileGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.ProfileGuidFieldName
		Get
			' Returns the enum member name itself, not the PermName that Fn returns.
			Return ProfileNumberPlanAssoc.Fields.ProfileGUID.ToString
		End Get
	End Property
	
    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsProfileAssociationSchema.RecordGuidFieldName
        Get
            ' Names NumberPlanGUID as the column that holds the associated record's GUID.
            Return ProfileNumberPlanAssoc.Fields.NumberPlanGUID.ToString
        End Get
    End Property

	Public ReadOnly Property VisibleToUser() As Boolean
		Get
			Return False
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
            Return "Establishes an Association between Profile and Number Plan."
		End Get
	End Property

#End Region	'Standard Schema Object Properties
	
End Class

End Namespace
