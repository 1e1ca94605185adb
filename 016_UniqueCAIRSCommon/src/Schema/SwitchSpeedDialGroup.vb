' Declares the schema of the switch speed dial group table, with columns for site, switch, a pilot
' member directory line, a group ID, a description and begin and end ranges, plus unique keys,
' foreign keys and indexes. Column definitions are built on the first read of DBFields and cached,
' and Fn, DBFieldItem and SQLJoin find columns by enum name in that cache. Foreign keys go to the
' directory line schema that the subclass supplies and to the site and switch tables.
' SwitchSpeedDialGroupProposed supplies the table name and the version stamp column, and it
' creates a proposed directory line schema during construction.
Option Explicit On
Imports Unique.Cairs.APIBase
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public MustInherit Class SwitchSpeedDialGroupBase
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
    ''' Each member name is also the column name and the key DBFieldItem looks up, so renaming a
    ''' member renames its column.
    ''' </summary>
    GUID
    SwitchSiteGUID
    SwitchGUID
    PilotMemberDirectoryLineGUID
    Speed_Dial_Group_ID
    Description
    Begin_Range
    End_Range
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
  ''' Replaces m_DbFields with a new collection. DBFields calls it only while the cache is empty,
  ''' and the overridable TableName is read for every column.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection()
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), , CType(0, DbFieldDefault)))
    m_DbFields.Add(New DBField(TableName, Fields.SwitchSiteGUID.ToString(), False, GetType(System.Guid), , CType(2, DbFieldDefault), , , , "The site for the related switch.", False))
    m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString(), True, GetType(System.Guid), , CType(2, DbFieldDefault), Switch.SwitchGUIDRelationship, , , "Identifies the Switch.", False))
    m_DbFields.Add(New DBField(TableName, Fields.PilotMemberDirectoryLineGUID.ToString(), False, GetType(System.Guid), , CType(2, DbFieldDefault), , , , "Identifies the Pilot Member.", False))
    m_DbFields.Add(New DBField(TableName, Fields.Speed_Dial_Group_ID.ToString(), False, GetType(System.String), 50, CType(2, DbFieldDefault), , , , "Provides the Speed Dial Group ID for the selected Speed Dial Group.", False))
    m_DbFields.Add(New DBField(TableName, Fields.Description.ToString(), False, GetType(System.String), , CType(2, DbFieldDefault), , , , "Provides a description for the selected Switch Speed Dial Group.", False))
    ' Both range columns are typed String, so any numeric comparison between Begin_Range and
    ' End_Range needs a conversion first.
    m_DbFields.Add(New DBField(TableName, Fields.Begin_Range.ToString(), False, GetType(System.String), 5, CType(2, DbFieldDefault), , , , "Provides information regarding the beginning range of this group.", False))
    m_DbFields.Add(New DBField(TableName, Fields.End_Range.ToString(), False, GetType(System.String), 5, CType(2, DbFieldDefault), , , , "Provides information regarding the ending range of this group.", False))
    ' The version stamp column is appended without a Fields member, so Fn and SQLJoin cannot refer
    ' to it.
    m_DbFields.Add(CreateVersionStampField)
    Return m_DbFields
  End Function
  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      ' The first read builds and caches the columns, and later reads return the same collection.
      If m_DbFields Is Nothing Then
        m_DbFields = GetFields()
      End If
      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    ' Uniqueness covers the triple SwitchGUID, PilotMemberDirectoryLineGUID and
    ' Speed_Dial_Group_ID. Example: on switch S, group ID "A" with pilot P1 and group ID "A" with
    ' pilot P2 can both exist, but a second row of (S, P1, "A") is a duplicate.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.PilotMemberDirectoryLineGUID), Fn(Fields.Speed_Dial_Group_ID))
  End Sub

  Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' The pilot line link goes through the SchemaDirectoryLine instance from the subclass, and the
    ' site and switch links use Site and Switch. All three pass Rule.None, so nothing cascades
    ' into this table.
    SchemaDirectoryLine.RelateToGUID(dsNew, TableName, Fn(Fields.PilotMemberDirectoryLineGUID), Rule.None, Rule.None)
    Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SwitchSiteGUID), Rule.None, Rule.None)
    Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
  End Sub

  Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    ' The two composite indexes both start with SwitchGUID, paired with the group ID or with the
    ' pilot line. The pilot line also gets a single-column index for lookups that do not involve a
    ' switch.
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchSiteGUID))
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Speed_Dial_Group_ID))
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.PilotMemberDirectoryLineGUID))
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.PilotMemberDirectoryLineGUID))
  End Sub

  ''' <summary>
  ''' Default property, so schema(Fields.End_Range) returns that column's DBField.
  ''' </summary>
  Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
    Get
      Return DBFields(WhichField.ToString())
    End Get
  End Property

  Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' Example: with table name T and PermName P, Fn returns "T.P" when IncludeTableInName is
      ' True and "P" when it is False.
      Dim Result As String = DBFieldItem(WhichField).PermName
      If IncludeTableInName Then Result = TableName & "." & Result
      Return Result
    End Get
  End Property

  ''' <summary>
  ''' Joins with Operator; Value is inserted unchanged and must already be SQL text.
  ''' </summary>
  Public Function SQLJoin(WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' Example: SQLJoin(Fields.Begin_Range, ">=", "'100'") returns the qualified column, then ">=",
    ' then "'100'", with nothing placed between them.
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
    ' Links column p_GUIDFieldToRelate of table p_TableToRelate to this table's GUID column, using
    ' the rules the caller supplies.
    Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
  End Sub

    ''' <summary>
    ''' Directory line schema that owns the GUID referenced by PilotMemberDirectoryLineGUID.
    ''' </summary>
    Public MustOverride ReadOnly Property SchemaDirectoryLine As SetDirectoryLineBase
    Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Public MustOverride ReadOnly Property Description As String
    Protected MustOverride Function CreateVersionStampField() As DBField
End Class


Public Class SwitchSpeedDialGroupProposed
  Inherits SwitchSpeedDialGroupBase
  ''' <summary>
  ''' Creates the related directory line schema during construction, so SchemaDirectoryLine is set
  ''' before CreateForeignKeyConstraints can run.
  ''' </summary>
  Public Sub New()
    InitializeRelatedSchema()
  End Sub
  Private m_schLine As SetDirectoryLineBase
  Private Sub InitializeRelatedSchema()
    ' Each speed dial schema creates its own SetDirectoryLineProposed instance.
    m_schLine = New SetDirectoryLineProposed
  End Sub
  Public Overrides ReadOnly Property SchemaDirectoryLine As SetDirectoryLineBase
    Get
      Return m_schLine
    End Get
  End Property


  Public Overrides ReadOnly Property TableName As String
    Get
      Return TblName
    End Get
  End Property
  ''' <summary>
  ''' This text describes the table and is unrelated to the Description column.
  ''' </summary>
  Public Overrides ReadOnly Property Description As String
    Get
      Return "Switch SpeedDial Groups.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
    End Get
  End Property
  ''' <summary>
  ''' Builds the version stamp column through VersionStamp.CreateField with this table's name, the
  ''' same way the other proposed schemas do.
  ''' </summary>
  Protected Overrides Function CreateVersionStampField() As DBField
    Return Unique.Cairs.Common.Schema.Definition.General.VersionStamp.CreateField(TableName)
  End Function
End Class


End Namespace
