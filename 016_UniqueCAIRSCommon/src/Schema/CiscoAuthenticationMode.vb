Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' Table used for the standard versions of the Cisco Specific Database Fields.
''' </summary>
''' <remarks></remarks>
Partial Public Class CiscoAuthenticationMode
  Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

  Sub New()
    'Initialize the object here if it is needed outside
  End Sub

#Region "SchemaChanges"

  ''' <summary>
  ''' Pairs the column name "Mode" with Authentication_Mode. Keep this item matched to the enum
  ''' member if that member is renamed.
  ''' </summary>
  Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
    Dim LcChanges As New List(Of Utility.ChangeSchemaItem)
    LcChanges.Add(New Utility.ChangeSchemaItem("Mode", Fields.Authentication_Mode.ToString, #5/28/2020#))
    Return LcChanges
  End Function

  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim Metadata As New MetaSchemaProperties
    Metadata.ActionClass.Add("SetManagement")

    Return Metadata
  End Function

  ''' <summary>
  ''' The database structure for this object.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function GetFields() As DBFieldCollection

    ' Column names come from the Fields enum text, so SwitchGUID here keeps its exact casing.
    m_DbFields = New DBFieldCollection()

    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

    m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.NULL, , , , "Relates to the switch that this relates to."))

    m_DbFields.Add(New DBField(TableName, Fields.Authentication_Mode.ToString, True, GetType(String), 64, DbFieldDefault.NULL, , , , "Name for Standard Sets"))

    Return m_DbFields
  End Function

  ''' <summary>
  ''' A new instance is made on each call, only to supply the table and field names. Other tables
  ''' relate by GUID and show Authentication_Mode as the name.
  ''' </summary>
  Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
    Dim AuthenticationMode As New CiscoAuthenticationMode
    Return New DBField.SchemaRelationship(AuthenticationMode, Fields.GUID.ToString, New String() {Fields.Authentication_Mode.ToString})
  End Function

  ''' <summary>
  ''' Builds a foreign key from the caller's GUID field to this table's GUID. The caller picks the
  ''' delete and update rules, and the proxy group passes Rule.None for both.
  ''' </summary>
  Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
    Dim AuthenticationMode As New CiscoAuthenticationMode
    CreateForeignKey(p_dsNew, p_TableToRelate, AuthenticationMode.TableName, p_GUIDFieldToRelate, AuthenticationMode.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
  End Sub

  ''' <summary>
  ''' Create table constraints.
  ''' </summary>
  ''' <param name="dsNew"></param>
  ''' <remarks></remarks>
  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
    ' A mode name must be unique within a switch. The same mode name may appear under different
    ' switches.
    CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Authentication_Mode)})

  End Sub

  ''' <summary>
  ''' Create relationships.
  ''' </summary>
  ''' <param name="dsNew"></param>
  ''' <remarks></remarks>
  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    'create relationship to the switch where this is located
    Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.None)
  End Sub

  ''' <summary>
  ''' Crearre indexes.
  ''' </summary>
  ''' <param name="dsNew"></param>
  ''' <remarks></remarks>
  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

  End Sub

  ''' <summary>
  ''' Return the db fields by the fields enumeration.
  ''' </summary>
  ''' <param name="WhichField"></param>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return DBFields.Item(WhichField.ToString)
    End Get
  End Property

  Public ReadOnly Property Description As String
    Get
      Return "Authentication Mode used for the Cisco."
    End Get
  End Property

  Public ReadOnly Property VisibleToUser As Boolean
    Get
      Return True
    End Get
  End Property

#End Region

#Region "Properties"
  ''' <summary>
  ''' Return the field name of the field by the enumeration passed
  ''' </summary>
  ''' <param name="WhichField"></param>
  ''' <param name="IncludeTableInName"></param>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' Gives the bare enum text, for example "Authentication_Mode", or TblName &
      ' ".Authentication_Mode" when IncludeTableInName is True.
      Dim sFn As String = WhichField.ToString
      If IncludeTableInName = True Then
        sFn = TableName & "." & sFn
      End If
      Return sFn
    End Get
  End Property

  Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      ' Built once per instance on first read.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property
#End Region
    Public Enum Fields
        Authentication_Mode
        GUID
        SwitchGUID
    End Enum
End Class
End Namespace
