' Defines the match source table, the top-level grouping whose GUID MatchPattern rows point to,
' for the schema framework through IClsDataDefinition, IClsDatabaseSchema and IClsChangedSchema.
' The field list is built once into m_DbFields on the first DBFields access. Fn and the default
' indexer resolve Fields members to column names by enum name. The table has no foreign keys of
' its own. Other tables link to it through RelateToGUID, as MatchPattern does with cascading
' delete and update. GetChanges records that the Match_Source_Data_Format column was previously
' named Match_Source_Data_Type.
Imports Unique.Utilities

Namespace Schema
Partial Public Class MatchSource
	Implements IClsDatabaseSchema, IClsDataDefinition
	Implements IClsChangedSchema

	''' <summary>
	''' The new name comes from Fields.Match_Source_Data_Format.ToString, so renaming that enum
	''' member would also change the target of this recorded rename.
	''' </summary>
	Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
		Dim Changes As List(Of Utility.ChangeSchemaItem) = New List(Of Utility.ChangeSchemaItem)
		Changes.Add(Utility.ChangeSchemaItem.RenamedField("Match_Source_Data_Type", Fields.Match_Source_Data_Format.ToString, #6/23/2022#))
		Return Changes
	End Function

	''' <summary>
	''' Returns a new properties object on every call, with the single action class "Switch".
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
	''' Assigns and returns m_DbFields. Destination_Table, Match_Delimiter and
	''' Match_Source_Description are the only entries with False as the third argument. The two
	''' delimiter columns matter only for delimited data, and a pattern's own Existing_Record_Action
	''' can override the value stored here.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection From {
		New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.None),
		New DBField(TableName, Fields.Match_Source_Name.ToString, True, GetType(String), 200, DbFieldDefault.EmptyString, p_fieldDescription:="The name of the match source."),
		New DBField(TableName, Fields.Match_Source_Disabled.ToString, True, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.FalseValue, p_fieldDescription:="If true, then data will not be collected for this match source."),
		New DBField(TableName, Fields.Match_Source_Data_Format.ToString, True, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_fieldDescription:="The type of incoming data, such as fixed position, delimited, xml, or other future data types.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.MatchSource.SourceDataType))),
		New DBField(TableName, Fields.Existing_Record_Action.ToString, True, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.FalseValue, p_fieldDescription:="Determine what happens if the record to import already exists.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.MatchSource.ExistingRecordAction))),
		New DBField(TableName, Fields.Destination_Table.ToString, False, GetType(String), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_fieldDescription:="The table where matched data will be saved.  Can be overridden at the individual pattern level."),
		New DBField(TableName, Fields.Match_Delimiter.ToString, False, GetType(String), 100, DbFieldDefault.EmptyString, p_fieldDescription:="The delimiter character or sequence of characters.  This value is ignored if the match data type is not set as delimited."),
		New DBField(TableName, Fields.Delimiter_Translation_Type.ToString(), True, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.FalseValue, p_fieldDescription:="The translation type for the delimiter character or characters.  This value is ignored if the match data type is not set as delimited.  Default is Text if not specified.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.MatchSource.TranslationType))),
		New DBField(TableName, Fields.Match_Source_Description.ToString, False, GetType(String), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_fieldDescription:="An optional description of the match source.")}
		Return m_DbFields
	End Function

	''' <summary>
	''' GetFields runs only while m_DbFields is Nothing, so every caller shares one collection
	''' instance.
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
	''' Match_Source_Name must be unique across the whole table, unlike pattern and line names,
	''' which are unique only within their parent row.
	''' </summary>
	Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
		CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Match_Source_Name)})
	End Sub

	''' <summary>
	''' Match sources sit at the root of the source, pattern and line chain, so nothing is linked
	''' outward from here.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

	End Sub

	Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

	End Sub

	''' <summary>
	''' Looks a field up by the enum member's name, as each DBField in GetFields is named.
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
		Get
			Return DBFields.Item(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' For example, Fields.Match_Delimiter gives "Match_Delimiter", or TableName followed by
	''' ".Match_Delimiter" when IncludeTableInName is True.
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
			Return "Creates a grouping of all patterns to match a specific source."
		End Get
	End Property

	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return True
		End Get
	End Property

	''' <summary>
	''' MatchPattern.CreateForeignKeyConstraints calls this with Cascade for both rules. Deleting a
	''' source therefore deletes its patterns and, through the pattern-to-line cascade, their lines.
	''' </summary>
	Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Data.Rule, UpdateRule As Data.Rule)
		Dim theTable As New MatchSource
		CreateForeignKey(p_dsNew, p_TableToRelate, theTable.TableName, p_GUIDFieldToRelate, theTable.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
	End Sub

	''' <summary>
	''' Pairs the GUID key with Match_Source_Name, the column made unique in CreateTableConstraints.
	''' </summary>
	Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
		Dim theTable As New MatchSource
		Return New Utilities.DBField.SchemaRelationship(theTable, Fields.GUID.ToString, {Fields.Match_Source_Name.ToString})
	End Function

    ''' <summary>
    ''' Only member names are used, through ToString and Fn, so listing Match_Source_Data_Format
    ''' first here does not affect the column order set in GetFields. Renaming a member renames its
    ''' column, as the GetChanges entry records for Match_Source_Data_Format.
    ''' </summary>
    Public Enum Fields
        Match_Source_Data_Format
        GUID
        Match_Source_Name
        Match_Source_Disabled
        Existing_Record_Action
        Destination_Table
        Match_Delimiter
        Delimiter_Translation_Type
        Match_Source_Description
    End Enum
End Class
End Namespace
