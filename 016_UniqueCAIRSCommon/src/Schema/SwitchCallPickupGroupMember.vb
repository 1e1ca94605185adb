' Declares the schema of the table that links set feature groups to switch call pickup groups,
' with one row per membership holding its own GUID, the two parent GUIDs and a CPU_Options string.
' As in the pickup group schema, columns are built lazily into a cached collection and looked up
' by enum name. Foreign keys are created through the related pickup group schema's RelateToGUID
' and, via that schema's SchemaFeatureGroup, through the feature group schema. The member schema
' therefore depends on a pickup group schema instance, which SwitchCallPickupGroupMemberProposed
' creates in its constructor.
Option Explicit On
Imports Unique.Cairs.APIBase
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public MustInherit Class SwitchCallPickupGroupMemberBase
  Implements IClsDatabaseSchema
  Implements IClsDataDefinition
  Implements IClsBetaSchema

#Region "DbSchema"

  Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim props As New Meta.DBSchema.MetaSchemaProperties()
    props.ActionClass.Add("Switch")
    Return props
  End Function

#Region "public const"
  'Do not change...Maintained for historical reasons.
  Public Enum Fields
    ''' <summary>
    ''' Member names double as the column names and as the lookup keys for DBFieldItem and Fn;
    ''' renaming a member renames its column.
    ''' </summary>
    GUID
    SwitchCallPickupGroupGUID
    SetFeatureGroupGUID
    CPU_Options
  End Enum
#End Region

  Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
    Get
      Return "SetDevice"
    End Get
  End Property

#Region "IClsDatabaseSchema Implementation"
  Private m_DbFields As DBFieldCollection
  ''' <summary>
  ''' Rebuilds the collection from scratch and overwrites m_DbFields; DBFields calls it only while
  ''' the cache is Nothing.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection()
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), , CType(0, DbFieldDefault)))
    ' f is reused for two fields, and each instance is added to the collection before f is
    ' reassigned.
    Dim f As DBField
    f = New DBField(TableName, Fields.SwitchCallPickupGroupGUID.ToString(), True, GetType(System.Guid), , CType(2, DbFieldDefault), , , , "Identifies the Switch CallPickup Group.", False)
    m_DbFields.Add(f)
    f = New DBField(TableName, Fields.SetFeatureGroupGUID.ToString(), True, GetType(System.Guid), , CType(2, DbFieldDefault), , , , "Identifies the Member for the selected CallPickup Group Member.", False)
    m_DbFields.Add(f)
    m_DbFields.Add(New DBField(TableName, Fields.CPU_Options.ToString(), False, GetType(System.String), 200, CType(2, DbFieldDefault), , , , "Provides the position of the selected CallPickup Group Member.", False))
    ' The version stamp column has no Fields member, so Fn cannot name it.
    m_DbFields.Add(CreateVersionStampField)
    Return m_DbFields
  End Function
  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then
        m_DbFields = GetFields()
      End If
      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    ' The pair of parent GUIDs is unique, so a feature group can join a given pickup group at most
    ' once, although it may belong to several different groups.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchCallPickupGroupGUID), Fn(Fields.SetFeatureGroupGUID))
  End Sub

  Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' The feature group link goes through SchemaCallPickupGroup.SchemaFeatureGroup, so this table
    ' relates to whichever feature group schema the pickup group schema was built with.
    SchemaCallPickupGroup.SchemaFeatureGroup.RelateToGUID(dsNew, TableName, Fn(Fields.SetFeatureGroupGUID), Rule.None, Rule.None)
    ' Ties SwitchCallPickupGroupGUID to the pickup group table's GUID column. Rule.None means
    ' deletes and updates there are not cascaded here.
    SchemaCallPickupGroup.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchCallPickupGroupGUID), Rule.None, Rule.None)
  End Sub

  Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchCallPickupGroupGUID))
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SetFeatureGroupGUID))
  End Sub

  Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
    Get
      Return DBFields(WhichField.ToString())
    End Get
  End Property

  Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' Example: Fn(Fields.CPU_Options, True) returns TableName, then a dot, then that field's
      ' PermName.
      Dim Result As String = DBFieldItem(WhichField).PermName
      If IncludeTableInName Then Result = TableName & "." & Result
      Return Result
    End Get
  End Property

  ''' <summary>
  ''' The join is built with Operator. Value goes in unchanged and must already be valid SQL text.
  ''' </summary>
  Public Function SQLJoin(WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' Operator is joined without padding, so pass " = " rather than "=" when the surrounding SQL
    ' needs spaces.
    Return Fn(WhichField, True) & [Operator] & Value
  End Function

  Public ReadOnly Property VisibleToUser As Boolean
    Get
      Return True
    End Get
  End Property

#End Region

#End Region

  Friend Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
    ' Lets another table point one of its GUID columns at this table's GUID column, using the
    ' delete and update rules that the caller passes in.
    Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
  End Sub

    ''' <summary>
    ''' Pickup group schema, used for the group foreign key and, through its SchemaFeatureGroup, for
    ''' the feature group foreign key.
    ''' </summary>
    Public MustOverride ReadOnly Property SchemaCallPickupGroup As SwitchCallPickupGroupBase
    Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Public MustOverride ReadOnly Property Description As String
    Protected MustOverride Function CreateVersionStampField() As DBField
End Class


Public Class SwitchCallPickupGroupMemberProposed
  Inherits SwitchCallPickupGroupMemberBase
  ''' <summary>
  ''' The related schema is created during construction, so CreateForeignKeyConstraints can reach it
  ''' at any point after that.
  ''' </summary>
  Public Sub New()
    InitializeRelatedSchema()
  End Sub
  ''' <summary>
  ''' Holds the pickup group schema that SchemaCallPickupGroup returns.
  ''' </summary>
  Private m_schLine As SwitchCallPickupGroupBase
  Private Sub InitializeRelatedSchema()
    ' Creates its own SwitchCallPickupGroupProposed, which in turn creates its own feature group
    ' schema, so each member schema owns a separate chain of related schema objects.
    m_schLine = New SwitchCallPickupGroupProposed
  End Sub
  Public Overrides ReadOnly Property SchemaCallPickupGroup As SwitchCallPickupGroupBase
    Get
      Return m_schLine
    End Get
  End Property


  Public Overrides ReadOnly Property TableName As String
    Get
      Return TblName
    End Get
  End Property
  Public Overrides ReadOnly Property Description As String
    Get
      Return "Members within a Switch CallPickup Group.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
    End Get
  End Property
  Protected Overrides Function CreateVersionStampField() As DBField
    Return Unique.Cairs.Common.Schema.Definition.General.VersionStamp.CreateField(TableName)
  End Function
End Class


End Namespace
