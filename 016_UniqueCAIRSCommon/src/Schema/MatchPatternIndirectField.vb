' Defines two linked tables for advanced matching: a field row names a target table, column and
' value under a match pattern, and criteria rows name the columns and tests that decide whether
' that value applies. Each class builds its column list lazily from its Fields enum, so enum
' member names double as column names, and Fn and the default indexer look columns up by those
' names. Schema setup passes a DataSet through CreateTableConstraints, CreateForeignKeyConstraints
' and CreateIndexes, which all index dsNew.Tables by TableName, so the tables must already be in
' that DataSet. Criteria rows point at field rows by GUID through RelateToGUID, and field rows
' point at match patterns the same way, both with cascade rules.
Imports Unique.Utilities

Namespace Schema

#Region " Indirect Match Pattern Field "

  ''' <summary>
  ''' Schema for rows holding a value to set on a target column when the related criteria match;
  ''' each row belongs to one match pattern.
  ''' </summary>
  Public Class MatchPatternIndirectField
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region " Field Definitions "

    ''' <summary>
    ''' Member names are used verbatim as column names via ToString, so renaming a member renames
    ''' the column.
    ''' </summary>
    Public Enum Fields
      GUID
      MatchPatternGUID
      TableName
      FieldName
      Field_Value
      Field_Sort_Order
      All_Criteria_Must_Match
    End Enum

#End Region

#Region " Properties "

    ''' <summary>
    ''' Shared so code without an instance can name the table; TableName returns this same value.
    ''' </summary>
    Public Const TblName As String = "MatchPatternIndirectField"

#End Region

    ''' <summary>
    ''' Ties the table to the MatchSource action class, the same way the criteria table does.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim ActionClasses As New Meta.DBSchema.MetaSchemaProperties
      ActionClasses.ActionClass.Add(Actions.MatchSource.ClassName)
      Return ActionClasses
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Builds a fresh collection and also stores it in m_DbFields; DBFields calls it only while
    ''' that cache is Nothing. MatchPatternGUID defaults to an empty GUID and the three text columns
    ''' are capped at 255 characters.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      m_DbFields.Add(New DBField(TableName, Fields.MatchPatternGUID.ToString, True, GetType(Guid), , DbFieldDefault.GuidEmpty, , , , "Reference to the match pattern that this record relates to."))
      m_DbFields.Add(New DBField(TableName, Fields.TableName.ToString, True, GetType(String), 255, DbFieldDefault.EmptyString, , , , "The table containing this field."))
      m_DbFields.Add(New DBField(TableName, Fields.FieldName.ToString, True, GetType(String), 255, DbFieldDefault.EmptyString, , , , "The field used as a match destination for collected and matched data."))
      m_DbFields.Add(New DBField(TableName, Fields.Field_Value.ToString, True, GetType(String), 255, DbFieldDefault.EmptyString, , , , "The value that this field would be set to, if all related conditions match."))
      m_DbFields.Add(New DBField(TableName, Fields.Field_Sort_Order.ToString, True, GetType(Integer), , DbFieldDefault.EmptyString, , , , "The order in which the fields are displayed, lowest to highest."))
      m_DbFields.Add(New DBField(TableName, Fields.All_Criteria_Must_Match.ToString, True, GetType(Boolean), , DbFieldDefault.EmptyString, , , , "All criteria must match if true, or only one search criteria item must match if false."))
      Return m_DbFields
    End Function

    ''' <summary>
    ''' Column cache, Nothing until DBFields is first read and then kept for the life of the
    ''' instance.
    ''' </summary>
    Private m_DbFields As DBFieldCollection

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' A unique GUID lets this table act as the parent key that criteria rows reference.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUniqueConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    ''' <summary>
    ''' Makes this table the child of the match pattern table through MatchPatternGUID, with cascade
    ''' for both delete and update.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      MatchPattern.RelateToGUID(dsNew, TableName, Fn(Fields.MatchPatternGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Non-unique because many field rows may share one match pattern.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.MatchPatternGUID))
    End Sub

    ''' <summary>
    ''' Goes through DBFields, so the first use builds the column list; the lookup works only
    ''' because GetFields names columns with the same enum ToString.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields.Item(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Returns the bare column name unless IncludeTableInName is set; for example
    ''' Fn(Fields.FieldName, True) gives "MatchPatternIndirectField.FieldName". No collection lookup
    ''' happens here.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim FieldName As String = WhichField.ToString
        If IncludeTableInName Then FieldName = TableName & "." & FieldName
        Return FieldName
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "Advanced field matching allows a field to be set to a specific value when other fields meet specific criteria.  " & vbNewLine &
          "This is useful in call records when a call type is set based on a called number matching a specific pattern or range of trunk values."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    ''' <summary>
    ''' Foreign Key Enforcement Related to GUID
    ''' </summary>
    ''' <param name="p_dsNew"></param>
    ''' <param name="p_TableToRelate">The table that has a related GUID</param>
    ''' <param name="p_GUIDFieldToRelate">The name of the related GUID field</param>
    ''' <param name="DeleteRule"></param>
    ''' <param name="UpdateRule"></param>
    ''' <remarks></remarks>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
      ' A throwaway instance supplies the table name and GUID column name, since TableName and Fn
      ' are instance members; the caller's table and column become the referencing side.
      Dim NewMatchPatternField As New MatchPatternIndirectField
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, NewMatchPatternField.TableName, p_GUIDFieldToRelate, NewMatchPatternField.Fn(MatchPatternIndirectField.Fields.GUID), DeleteRule, String.Empty, UpdateRule)
    End Sub

    ''' <summary>
    ''' Builds a relationship descriptor from a new instance, pairing this table's GUID column with
    ''' its FieldName column; the criteria table attaches it to MatchPatternIndirectFieldGUID.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
      Dim NewMatchPatternField As New MatchPatternIndirectField
      Return New DBField.SchemaRelationship(NewMatchPatternField, MatchPatternIndirectField.Fields.GUID.ToString, Fields.FieldName.ToString)
    End Function

  End Class

#End Region

#Region " Indirect Match Pattern Field Criteria "

  ''' <summary>
  ''' Criteria records for matching advanced match pattern rules.
  ''' </summary>
  ''' <remarks>a called number is between 7000 and 7555 and the user field contains 22 (extension) then the Call Rate and Call description are S/D lookups.</remarks>
  Public Class MatchPatternIndirectCriteria
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Lists one schema change: the column now named MatchPatternIndirectFieldGUID was formerly
    ''' MatchPatternAdvancedFieldGUID.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim ChangeList As New List(Of Utility.ChangeSchemaItem)
      ChangeList.Add(Utility.ChangeSchemaItem.RenamedField("MatchPatternAdvancedFieldGUID", Fields.MatchPatternIndirectFieldGUID.ToString, #6/23/2022#))
      Return ChangeList
    End Function

#Region " Field Definitions "

    ''' <summary>
    ''' These names become column names too, so the target of the rename in GetChanges must stay
    ''' equal to MatchPatternIndirectFieldGUID.
    ''' </summary>
    Public Enum Fields
      GUID
      MatchPatternIndirectFieldGUID
      CriteriaTableName
      CriteriaFieldName
      Match_Search_Type
      Match_Value
      Criteria_Sort_Order
    End Enum

#End Region

#Region " Properties "

    Public Const TblName As String = "MatchPatternIndirectCriteria"

#End Region
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim ActionClasses As New Meta.DBSchema.MetaSchemaProperties
      ActionClasses.ActionClass.Add(Actions.MatchSource.ClassName)
      Return ActionClasses
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Same lazy build as the field table; MatchPatternIndirectFieldGUID carries the
    ''' GUIDRelationship descriptor, Match_Search_Type is capped at 25 characters and Match_Value
    ''' has no length given.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      m_DbFields.Add(New DBField(TableName, Fields.MatchPatternIndirectFieldGUID.ToString, True, GetType(Guid), , DbFieldDefault.GuidEmpty, MatchPatternIndirectField.GUIDRelationship, , , "Criteria related to the advanced field."))
      m_DbFields.Add(New DBField(TableName, Fields.CriteriaTableName.ToString, True, GetType(String), 255, DbFieldDefault.EmptyString, , , , "The table containing the field being checked against the criteria."))
      m_DbFields.Add(New DBField(TableName, Fields.CriteriaFieldName.ToString, True, GetType(String), 255, DbFieldDefault.EmptyString, , , , "The field being checked against the criteria based."))
      m_DbFields.Add(New DBField(TableName, Fields.Match_Search_Type.ToString, True, GetType(String), 25, DbFieldDefault.EmptyString, , , , "The type of search, such as Equals or Contains."))
      m_DbFields.Add(New DBField(TableName, Fields.Match_Value.ToString, True, GetType(String), , DbFieldDefault.EmptyString, , , , "The text to match."))
      m_DbFields.Add(New DBField(TableName, Fields.Criteria_Sort_Order.ToString, True, GetType(Integer), , DbFieldDefault.EmptyString, , , , "The order in which the criteria are displayed, lowest to highest.  Also determines the order in which the system processes the matching criteria."))
      Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' A unique GUID per criteria row.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUniqueConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Uses the field table's helper so each criteria row's MatchPatternIndirectFieldGUID refers
      ' to a field row's GUID, with cascade on delete and update.
      MatchPatternIndirectField.RelateToGUID(dsNew, TableName, Fn(Fields.MatchPatternIndirectFieldGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ' Non-unique because one field row may have several criteria rows.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.MatchPatternIndirectFieldGUID))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields.Item(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Same name building as the field table, with "MatchPatternIndirectCriteria." as the prefix
    ''' when IncludeTableInName is set.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim FieldName As String = WhichField.ToString
        If IncludeTableInName Then FieldName = TableName & "." & FieldName
        Return FieldName
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "The criteria that determines whether or not the advanced field value should be used or not."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

  End Class

#End Region


End Namespace
