' Defines the switch feature lookup table: a GUID key, a feature name that is unique across the
' table, and an optional notes column. Other schemas reference it through two shared helpers:
' RelateToFeatureGUID adds a foreign key, and GUIDRelationship builds a relationship that shows
' Feature_Name in place of the GUID. Fn reads the built DBField's PermName, so any column-name
' lookup first forces the lazy field collection to be created, including those in
' GetMetaProperties and the constraint builder.
Option Explicit On
Option Strict On

Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class SwitchFeature
	Implements IClsDatabaseSchema
	Implements Utilities.IClsDataDefinition

	Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
		Dim mp As New MetaSchemaProperties
		mp.ActionClass.Add("Switch")
		' Registers Feature_Name as a field needed by switch sync. Because Fn goes through
		' DBFieldItem, this call also builds the field collection.
		mp.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Feature_Name))
		return mp
	End Function

	Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property

	''' <summary>
	''' Reached through DBFields on first use; it assigns m_DbFields directly, and DBFields then
	''' keeps that result cached.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		m_DbFields.Add(New DBField(TableName, _
												   Fields.GUID.ToString, _
												   True, _
												   GetType(Guid), _
												   0, _
												   DbFieldDefault.PermissionsNoAudit))

		m_DbFields.Add(New DBField(TableName, _
												   Fields.Feature_Name.ToString, _
												   True, _
												   GetType(String), _
												   50, _
												   DbFieldDefault.PermissionsNotEditable, _
												   Nothing, _
												   Nothing, DBField.SqlAggregateType.None, _
												   "Provides the Feature Name for the currently selected Feature.", _
												   False))
		' Named by 018 SetTypeVirtualButtonFeature's feature drop-down over SwitchFeature.
		m_DbFields.Add(New DBField(TableName, Fields.feature_notes.ToString, False, GetType(String), 255, , , , , "Notes on the feature."))


		Return m_DbFields
	End Function
	''' <summary>
	''' the field names available to users
	''' </summary>
	Public Enum Fields
		GUID
		Feature_Name
		feature_notes
	End Enum


	''' <summary>INDEX: Returns the DBField object for the specified field</summary>
	Default Public Shadows ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
		Get
			Return Me.DBFields.Item(WhichField.ToString)
		End Get
	End Property
	Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
		Get
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get

	End Property


	Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			Dim strName As String
			' Return the name of the field so other schema classes can make filter values below
			strName = Me.DBFieldItem(WhichField).PermName
			If IncludeTableInName = True Then strName = TableName & "." & strName

			Return strName
		End Get
	End Property


	''' <summary>
	''' Returns the SQL Join between the current table and another table
	''' </summary>
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
		' Plain concatenation with no spacing added. If TableName is T and the PermName is GUID,
		' SQLJoin(GUID, " = ", "X.Feature_GUID") returns "T.GUID = X.Feature_GUID", so the
		' operator must bring its own spaces.
		Return Fn(WhichField, True) & [Operator] & Value
	End Function

	Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
	End Sub

	Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
		' These are two separate unique constraints: GUID and Feature_Name are each unique on
		' their own, so two features cannot share a name.
		CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Feature_Name)})
	End Sub

	Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
	End Sub

	''' <summary>
	''' Omitted rules default to Nothing, which for System.Data.Rule is Rule.None (zero). Callers
	''' get no cascading unless they pass a rule.
	''' </summary>
	Public Shared Sub RelateToFeatureGUID(ByVal p_dsNew As DataSet,
				 ByVal p_TableToRelate As String, _
				 ByVal p_FieldToRelate As String, _
				 Optional ByVal DeleteRule As Rule = Nothing, _
				 Optional ByVal UpdateRule As Rule = Nothing)

		' A throwaway instance supplies the table name and the PermName of GUID; its Fn call
		' builds that instance's field collection.
		Dim SwitchFeatureSchema As New SwitchFeature()
		CreateForeignKey(p_dsNew, p_TableToRelate, SwitchFeatureSchema.TableName, _
				p_FieldToRelate, _
				SwitchFeatureSchema.Fn(SwitchFeature.Fields.GUID), _
				DeleteRule, , UpdateRule)
	End Sub

	Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
		' The relationship keys on GUID and lists Feature_Name as the column to show for a related
		' row.
		Dim RelatedSchema = New SwitchFeature()
		Return New DBField.SchemaRelationship(RelatedSchema, _
			SwitchFeature.Fields.GUID.ToString, _
			New String() {SwitchFeature.Fields.Feature_Name.ToString})
	End Function

	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return True
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return "Provides the Switch feature Name for the selected Feature."
		End Get
	End Property

End Class
End Namespace
