' Defines a link table that joins 911 interface templates to dial plans, one row per pairing. The
' three GUID fields are built from the Fields enum and cached on first use. The constraints make
' GUID unique and relate the two other columns to their parent tables with different delete and
' update rules.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Partial Public Class Interface911_DialPlans
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region " Schema Class - don't add any code here!"

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim Properties As New MetaSchemaProperties()

      ' add any MetaProperties here
      Properties.ActionClass.Add("SwitchSyncProject")

      Return Properties
    End Function

#End Region

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      ' GUID is declared with only four arguments, so it carries no default and no description,
      ' unlike the two link columns.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
      m_DbFields.Add(New DBField(TableName, Fields.Interface911GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGUID, , , , "Template911 GUID"))
      m_DbFields.Add(New DBField(TableName, Fields.NumberPlanMainGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGUID, , , , "NumberPlanMain GUID"))

      Return m_DbFields
    End Function

#Region "Schema"

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        ' The field list is built on first access, and later reads return the cached collection.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' These indexes may need to change when scale is moved to 911
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' The template relation passes Rule.Cascade twice, so changes to the parent flow through to
      ' these link rows.
      Interface911.RelateTo911MainGuid(dsNew, TableName, Fn(Fields.Interface911GUID), Rule.Cascade, Rule.Cascade)
      ' The dial plan relation passes only Rule.None, so changes to a dial plan are not carried
      ' into these rows.
      NumberPlanMain.RelateToDialPlanGuid(dsNew, TableName, Fn(Fields.NumberPlanMainGUID), Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region

#Region "Enums"

    ''' <summary>
    ''' Member names serve both as column names and as keys into DBFields.
    ''' </summary>
    Enum Fields
      GUID
      Interface911GUID
      NumberPlanMainGUID
    End Enum

#End Region

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields.Item(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' The bare PermName is returned, prefixed with TableName and a dot when IncludeTableInName is
    ''' True.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim FieldName As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then FieldName = TableName & "." & FieldName
        Return FieldName
      End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      ' Value is appended exactly as given, so SQLJoin(Fields.GUID, "=", "x") yields
      ' "<TableName>.<PermName>=x".
      Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' This table is always reported as hidden from users.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return False
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "GUID relationship table used for associating multiple dial plans to 911 interface templates"
      End Get
    End Property


  End Class
End Namespace
