' Defines the table of named line identifiers, each belonging to one match pattern, for the schema
' framework through IClsDataDefinition, IClsDatabaseSchema and IClsChangedSchema. The field list
' is built once into m_DbFields on the first DBFields access. Fn and the default indexer map
' Fields members to column names by enum name. CreateForeignKeyConstraints ties MatchPatternGUID
' to MatchPattern's GUID with cascading rules, so lines follow their pattern when it is deleted or
' its key changes. GetChanges reports the column Line_Identifier_Type as deleted.
Imports Unique.Utilities

Namespace Schema
Partial Public Class MatchPatternLine
	Implements IClsDatabaseSchema, IClsDataDefinition
	Implements IClsChangedSchema

	''' <summary>
	''' Builds a fresh list on each call holding one entry. No Fields member carries the deleted
	''' name Line_Identifier_Type.
	''' </summary>
	Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
		Dim Changes As List(Of Utility.ChangeSchemaItem) = New List(Of Utility.ChangeSchemaItem)
		Changes.Add(Utility.ChangeSchemaItem.DeletedField("Line_Identifier_Type", #6/23/2022#))
		Return Changes
	End Function

	''' <summary>
	''' Returns a new properties object each time, with "Switch" as its only action class.
	''' </summary>
	Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		Dim Output As New Meta.DBSchema.MetaSchemaProperties()
		Output.ActionClass.Add("Switch")
		Return Output
	End Function

	Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property

	''' <summary>
	''' Assigns and returns m_DbFields. Line_Number is the only entry with False as its third
	''' argument.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection From {
		New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.None),
		New DBField(TableName, Fields.MatchPatternGUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_fieldDescription:="Reference to the match pattern that this line id relates to."),
		New DBField(TableName, Fields.Line_Identifier_Name.ToString, True, GetType(String), 50, DbFieldDefault.EmptyString, p_fieldDescription:="The name of the line identifier."),
		New DBField(TableName, Fields.Line_Number.ToString, False, GetType(Int16), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_fieldDescription:="If specified, the line number to check for matches.  If left blank, this line will match only based on the related line criteria and will not match without criteria.  Excluding the line can be useful in variable line records."),
		New DBField(TableName, Fields.Line_Sort_Order.ToString, True, GetType(Int32), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_fieldDescription:="The order in which the lines are displayed, lowest to highest.")}
		Return m_DbFields
	End Function

	''' <summary>
	''' Lazily builds the collection once. Later calls return the cached instance.
	''' </summary>
	Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If
			Return m_DbFields
		End Get
	End Property

	''' <summary>
	''' Line_Identifier_Name is unique per pattern, not across the table, so the same identifier
	''' name can appear in two different patterns.
	''' </summary>
	Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
		CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.MatchPatternGUID), Fn(Fields.Line_Identifier_Name)})
	End Sub

	Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		' Cascade is passed for both rules, so deleting a pattern removes its lines.
		MatchPattern.RelateToGUID(dsNew, TableName, Fn(Fields.MatchPatternGUID), Data.Rule.Cascade, Data.Rule.Cascade)
	End Sub

	Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

	End Sub

	''' <summary>
	''' Resolves the field by the enum member's name, matching how GetFields names each DBField.
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
		Get
			Return DBFields.Item(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' For example, Fields.Line_Number yields "Line_Number", or TableName followed by
	''' ".Line_Number" when IncludeTableInName is True.
	''' </summary>
	Public Overloads ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			Dim FieldName As String = WhichField.ToString
			If IncludeTableInName Then
				FieldName = TableName & "." & FieldName
			End If
			Return FieldName
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return "Identifies a line in a match pattern."
		End Get
	End Property

	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Lets any table that stores a line GUID link to this table's GUID. The instance exists only
	''' to read TableName and the GUID column name.
	''' </summary>
	Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Data.Rule, UpdateRule As Data.Rule)
		Dim theTable As New MatchPatternLine
		CreateForeignKey(p_dsNew, p_TableToRelate, theTable.TableName, p_GUIDFieldToRelate, theTable.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
	End Sub

	''' <summary>
	''' Pairs the GUID key with Line_Identifier_Name as the column listed alongside it.
	''' </summary>
	Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
		Dim theTable As New MatchPatternLine
		Return New Utilities.DBField.SchemaRelationship(theTable, Fields.GUID.ToString, {Fields.Line_Identifier_Name.ToString})
	End Function

    Public Enum Fields
        GUID
        MatchPatternGUID
        Line_Identifier_Name
        Line_Number
        Line_Sort_Order
    End Enum
End Class
End Namespace
