' Defines the columns, keys and lookups of the match pattern table, which the schema framework
' reads through the IClsDataDefinition and IClsDatabaseSchema members. The field list is built
' into m_DbFields on the first DBFields access and reused after that. The default indexer and Fn
' both turn a Fields member into a column name through its enum name. Each pattern row belongs to
' one match source: CreateForeignKeyConstraints links MatchSourceGUID to the source table's GUID
' with cascading delete and update. MatchPatternLine rows link to this table the same way through
' RelateToGUID.
Imports Unique.Utilities

Namespace Schema
Partial Public Class MatchPattern
	Implements IClsDatabaseSchema, IClsDataDefinition

	''' <summary>
	''' Builds a new properties object on every call, holding the single action class "Switch".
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
	''' Assigns m_DbFields as well as returning it. Lines_Per_Record and Destination_Table are the
	''' only entries with False as the third argument, which fits descriptions that let them be left
	''' empty.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection From {
		New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.None),
		New DBField(TableName, Fields.MatchSourceGUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_fieldDescription:="The match source that this pattern relates to."),
		New DBField(TableName, Fields.Pattern_Name.ToString, True, GetType(String), 255, DbFieldDefault.EmptyString, p_fieldDescription:="The name of the match pattern."),
		New DBField(TableName, Fields.Match_Pattern_Order.ToString, True, GetType(Int32), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_fieldDescription:="The order in which the patterns are checked, lowest to highest."),
		New DBField(TableName, Fields.Lines_Per_Record.ToString, False, GetType(Int16), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_fieldDescription:="If specified, the number of lines to match.  If left empty, the line count is determined dynamically based on the incoming data."),
		New DBField(TableName, Fields.Destination_Table.ToString(), False, GetType(String), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_fieldDescription:="The table where matched data will be saved.  Overrides the pattern source destination if specified."),
		New DBField(TableName, Fields.Existing_Record_Action.ToString, True, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.FalseValue, p_fieldDescription:="Determine what happens if the record to import already exists.  Overrides the match source value, unless default is specified.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.MatchSource.ExistingRecordAction))),
		New DBField(TableName, Fields.Processed_Record_Type.ToString, True, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.FalseValue, p_fieldDescription:="Determine what type of record is being collected.  Standard or disjointed partial record.  Disjointed partial records are not saved to the database, but instead can be linked to other collected records.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.MatchSource.ProcessedRecordType)))}
		Return m_DbFields
	End Function

	''' <summary>
	''' GetFields runs only while m_DbFields is Nothing, so every later call returns the same
	''' collection instance.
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
	''' Expects dsNew to already hold a table named TableName. GUID is unique on its own. The pair
	''' MatchSourceGUID plus Pattern_Name makes a pattern name unique only within one source, so two
	''' sources may each have a pattern with the same name.
	''' </summary>
	Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
		CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.MatchSourceGUID), Fn(Fields.Pattern_Name)})
	End Sub

	''' <summary>
	''' Deleting or re-keying a match source cascades to its patterns. MatchPatternLine's own
	''' cascade then carries it on to their lines.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		MatchSource.RelateToGUID(dsNew, TableName, Fn(Fields.MatchSourceGUID), Data.Rule.Cascade, Data.Rule.Cascade)
	End Sub

	Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

	End Sub

	''' <summary>
	''' Looks the field up by the enum member's name, which works because every entry in GetFields
	''' is named with Fields.X.ToString.
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
		Get
			Return DBFields.Item(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' For example, Fields.Pattern_Name gives "Pattern_Name", or TableName followed by
	''' ".Pattern_Name" when IncludeTableInName is True.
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
			Return "An individual pattern for matching data from one or more collection sources."
		End Get
	End Property

	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' Creates a throwaway instance only to read TableName and the GUID column name. It then links
	''' the caller's table and column to this table's GUID with the given delete and update rules.
	''' MatchPatternLine uses this for its MatchPatternGUID column.
	''' </summary>
	Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Data.Rule, UpdateRule As Data.Rule)
		Dim theTable As New MatchPattern
		CreateForeignKey(p_dsNew, p_TableToRelate, theTable.TableName, p_GUIDFieldToRelate, theTable.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
	End Sub

	''' <summary>
	''' Pairs this table's GUID key with Pattern_Name as the one column listed alongside it.
	''' </summary>
	Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
		Dim theTable As New MatchPattern
		Return New Utilities.DBField.SchemaRelationship(theTable, Fields.GUID.ToString, {Fields.Pattern_Name.ToString})
	End Function

    ''' <summary>
    ''' Column names come from these member names through ToString, so renaming a member renames its
    ''' column.
    ''' </summary>
    Public Enum Fields
        GUID
        MatchSourceGUID
        Pattern_Name
        Match_Pattern_Order
        Lines_Per_Record
        Destination_Table
        Existing_Record_Action
        Processed_Record_Type
    End Enum
End Class
End Namespace
