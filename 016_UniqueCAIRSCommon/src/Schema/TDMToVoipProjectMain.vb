' Describes the project table at the root of the TDM to VoIP tables. Each project has a GUID, a
' unique name and two GUID references to association sets, one for new numbers and one for
' existing ones. The item and session-log tables attach to it through RelateToProjectGUID.
' GUIDRelationship describes the GUID column so it can be shown as Project_Name. The table adds no
' foreign keys or indexes of its own, and GetChanges reports no schema changes.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Utility
Namespace Schema
Partial Public Class TDMToVoipProjectMain
  Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema


  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    GetMetaProperties = New MetaSchemaProperties
    GetMetaProperties.ActionClass.Add("Switch")
  End Function

  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      TableName = TblName
    End Get
  End Property
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
    m_DbFields.Add(New DBField(TableName, Fields.Project_Name.ToString, True, GetType(System.String), 250,, Nothing, Nothing,, "TDM to VoIP Project Name"))
    ' The relationship object marks this GUID as pointing at an association set, so the column is
    ' tied to that table and not stored as an opaque value.
    m_DbFields.Add(New DBField(TableName, Fields.Association_Set_for_New.ToString, True, GetType(System.Guid),,, TDMToVoipAssociationMain.GUIDRelationship(Nothing)))
    m_DbFields.Add(New DBField(TableName, Fields.Association_Set_for_Existing.ToString, True, GetType(System.Guid),,, TDMToVoipAssociationMain.GUIDRelationship(Nothing)))


    Return m_DbFields
  End Function

  Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
    ' A unique name lets the GUID-to-Project_Name translation in GUIDRelationship map each project
    ' to a distinct display value.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Project_Name)})
  End Sub

  ''' <summary>
  ''' The project table references no parent table here; the other tables point at it.
  ''' </summary>
  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

  End Sub

  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

  End Sub


  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
    Get
      Return DBFields(WhichField.ToString)
    End Get
  End Property


  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' Reads PermName through the lazily built DBFields cache; passing True prefixes the table
      ' name and a dot.
      Dim RetValue As String = DBFieldItem(WhichField).PermName
      If IncludeTableInName = True Then RetValue = TableName & "." & RetValue
      Return RetValue
    End Get
  End Property


  ''' <summary>
  ''' Produces "&lt;table&gt;.&lt;field&gt;" followed by Operator and Value exactly as passed. Value must
  ''' therefore already be a valid SQL operand, such as a column name or a quoted literal.
  ''' </summary>
  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    Return Me.Fn(WhichField, True) & [Operator] & Value
  End Function

  Public ReadOnly Property Description() As String
    Get
      Return "Table for storing TDM to VoIP Projects"
    End Get
  End Property

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property


  ''' <summary>
  ''' Pairs the GUID column with Project_Name as its translation field, for use by columns in other
  ''' tables that store a project GUID.
  ''' </summary>
  Public Shared Function GUIDRelationship(Optional p_customFieldName As String = Nothing) As DBField.SchemaRelationship
    Dim p As New TDMToVoipProjectMain
    Dim xReturn As DBField.SchemaRelationship = New DBField.SchemaRelationship(p, Fields.GUID.ToString, {Fields.Project_Name.ToString})

    ' In VB, Nothing compared with String.Empty using <> is False. So passing Nothing or "" leaves
    ' CustomTranslatedFieldName unset, and any other text sets it.
    If p_customFieldName <> String.Empty Then xReturn.CustomTranslatedFieldName = p_customFieldName
    Return xReturn
  End Function

  Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

    ' Returns Nothing rather than an empty list, so callers must test for Nothing before
    ' iterating.
    GetChanges = Nothing
  End Function


  Public Shared Sub RelateToProjectGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
                                              ByVal p_FieldToRelate As String, _
                                              Optional ByVal DeleteRule As System.Data.Rule = Rule.None, Optional UpdateRule As System.Data.Rule = Rule.None)

    ' A temporary instance supplies the table name and GUID column as the parent key. Both rules
    ' default to Rule.None, so deleting or renaming a project is not carried to the child rows.
    Dim t As New TDMToVoipProjectMain
    ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, t.TableName, p_FieldToRelate, t.Fn(Fields.GUID, False), DeleteRule, "", UpdateRule)
  End Sub
    Public Enum Fields
        GUID
        Project_Name
        Association_Set_for_New
        Association_Set_for_Existing
    End Enum
End Class
End Namespace
