' Declares the schema of the switch call pickup group table: its columns, its unique keys, its
' foreign keys to the site and switch tables, and its indexes, all built against a table name that
' a subclass supplies. The column list is built on the first read of DBFields and then cached.
' DBFieldItem, Fn, SQLJoin and RelateToGUID all find columns by enum name in that cached
' collection. The constraint and index methods need the DataSet to already hold a table named
' TableName. SwitchCallPickupGroupProposed supplies the table name, the version stamp column and a
' proposed set feature group schema, which the member schema reaches through SchemaFeatureGroup.
Option Explicit On
Imports Unique.Cairs.APIBase
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public MustInherit Class SwitchCallPickupGroupBase
  Implements IClsDatabaseSchema
  Implements IClsDataDefinition
  Implements IClsBetaSchema

#Region "DbSchema"

  ''' <summary>
  ''' Each call builds a new properties object and adds "Switch" as its action class; the result is
  ''' not cached.
  ''' </summary>
  Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim props As New Meta.DBSchema.MetaSchemaProperties()
    props.ActionClass.Add("Switch")
    Return props
  End Function

#Region "public const"
  'Do not change...Maintained for historical reasons.
  Public Enum Fields
    ''' <summary>
    ''' Each member's name is also the column name given to DBField and the key that DBFieldItem
    ''' looks up, so renaming a member renames its column and changes what Fn returns for it.
    ''' </summary>
    GUID
    SwitchSiteGUID
    SwitchGUID
    Call_Pickup_Group_Name
    Description
  End Enum
#End Region

  Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
    Get
      Return "SetDevice"
    End Get
  End Property

#Region "IClsDatabaseSchema Implementation"
  ''' <summary>
  ''' Cache of the column list; it stays Nothing until DBFields first builds it.
  ''' </summary>
  Private m_DbFields As DBFieldCollection
  ''' <summary>
  ''' Creates a fresh collection, stores it in m_DbFields and returns it, so calling it again throws
  ''' away the cached columns. It reads the overridable TableName for every column.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection()
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), , CType(0, DbFieldDefault)))
    m_DbFields.Add(New DBField(TableName, Fields.SwitchSiteGUID.ToString(), False, GetType(System.Guid), , CType(2, DbFieldDefault), , , , "The site for the related switch.", False))
    m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString(), True, GetType(System.Guid), , CType(2, DbFieldDefault), Switch.SwitchGUIDRelationship, , , "Identifies the Switch.", False))
    m_DbFields.Add(New DBField(TableName, Fields.Call_Pickup_Group_Name.ToString(), True, GetType(System.String), 35, CType(2, DbFieldDefault), , , , "Provides the CallPickup Group Name for the selected CallPickup Group.", False))
    m_DbFields.Add(New DBField(TableName, Fields.Description.ToString(), False, GetType(System.String), , CType(2, DbFieldDefault), , , , "Provides a description for the selected Switch CallPickup Group.", False))
    ' The version stamp column is added last and has no Fields member, so it can be reached
    ' through DBFields but not through DBFieldItem, Fn or SQLJoin.
    m_DbFields.Add(CreateVersionStampField)
    Return m_DbFields
  End Function
  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      ' Lazy build: the first read runs GetFields, and every later read returns that same
      ' collection instance.
      If m_DbFields Is Nothing Then
        m_DbFields = GetFields()
      End If
      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ' GUID alone is unique, and so is the pair SwitchGUID plus Call_Pickup_Group_Name, so one
    ' switch cannot hold two groups with the same name, while different switches may reuse a name.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Call_Pickup_Group_Name))
  End Sub

  Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' Both links pass Rule.None for delete and update, so changes to a site or switch row are not
    ' cascaded into rows of this table.
    Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SwitchSiteGUID), Rule.None, Rule.None)
    Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
  End Sub

  Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchSiteGUID))
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))
  End Sub

  ''' <summary>
  ''' Default property, so schema(Fields.SwitchGUID) is shorthand for the DBField registered under
  ''' that enum name.
  ''' </summary>
  Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
    Get
      Return DBFields(WhichField.ToString())
    End Get
  End Property

  Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' Uses the field's PermName, not the enum text. Example: with table name T and PermName P,
      ' the result is "T.P" when IncludeTableInName is True and "P" when it is False.
      Dim Result As String = DBFieldItem(WhichField).PermName
      If IncludeTableInName Then Result = TableName & "." & Result
      Return Result
    End Get
  End Property

  ''' <summary>
  ''' The join uses Operator. Value is appended as given, so it must already be SQL text such as a
  ''' qualified column or a quoted literal.
  ''' </summary>
  Public Function SQLJoin(WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' No spaces are added around Operator. Example: SQLJoin(Fields.GUID, " = ", "X.GUID") gives
    ' the qualified GUID column followed by " = X.GUID".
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
    ' Creates a foreign key from column p_GUIDFieldToRelate of table p_TableToRelate to this
    ' table's GUID column. The member schema calls it to tie each member row to its pickup group.
    Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
  End Sub

    ''' <summary>
    ''' Set feature group schema. The member schema relates its SetFeatureGroupGUID column through
    ''' this instance.
    ''' </summary>
    Public MustOverride ReadOnly Property SchemaFeatureGroup As SetFeatureGroupBase
    Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Public MustOverride ReadOnly Property Description As String
    ''' <summary>
    ''' Supplies the row version column that GetFields appends after the enum columns.
    ''' </summary>
    Protected MustOverride Function CreateVersionStampField() As DBField
End Class


Public Class SwitchCallPickupGroupProposed
  Inherits SwitchCallPickupGroupBase
  ''' <summary>
  ''' Creates the related feature group schema during construction, so SchemaFeatureGroup is set
  ''' before any caller can read it.
  ''' </summary>
  Public Sub New()
    InitializeRelatedSchema()
  End Sub
  Private m_schFeatureGroup As SetFeatureGroupBase
  Private Sub InitializeRelatedSchema()
    m_schFeatureGroup = New SetFeatureGroupProposed
  End Sub
  Public Overrides ReadOnly Property SchemaFeatureGroup As SetFeatureGroupBase
    Get
      Return m_schFeatureGroup
    End Get
  End Property


  Public Overrides ReadOnly Property TableName As String
    Get
      Return TblName
    End Get
  End Property
  ''' <summary>
  ''' This text describes the table itself and is unrelated to the Description column in Fields.
  ''' </summary>
  Public Overrides ReadOnly Property Description As String
    Get
      Return "Switch Call Pickup Group.  A call pickup group allows a member of the group to pick up a call to another member of the group from their own phone.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
    End Get
  End Property
  Protected Overrides Function CreateVersionStampField() As DBField
    Return Unique.Cairs.Common.Schema.Definition.General.VersionStamp.CreateField(TableName)
  End Function
End Class


End Namespace
