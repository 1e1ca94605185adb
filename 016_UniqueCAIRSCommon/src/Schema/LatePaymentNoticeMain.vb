' Defines LatePaymentNoticeMain, the table of named late payment notice templates, each with an
' optional e-mail subject. Other schema classes link to it in two ways. RelateToNoticeGUID adds a
' foreign key from their column to this table's GUID, and GUIDRelationship describes the same link
' for field metadata, with Notice_Name as the shown value. LatePaymentActions uses both for its
' subscriber and commanding officer notice columns, while this table itself adds no foreign keys
' or indexes.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Public Class LatePaymentNoticeMain
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Enum Fields
      GUID
      Notice_Name
      Email_Subject
    End Enum
    Public Const TblName As String = "LatePaymentNoticeMain"

#Region " SchemaManager Interface "

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim Props As New Unique.Meta.DBSchema.MetaSchemaProperties
      Props.ActionClass.Add("BillingAccount")
      Props.ActionClass.Add("BillingCycleHistory")
      Return Props
    End Function

    ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      ' Notice_Name is capped at 75 characters and Email_Subject at 250; only the GUID and the
      ' name are passed True.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      m_DbFields.Add(New DBField(TableName, Fields.Notice_Name.ToString, True, GetType(String), 75, , , , , "The name of the late payment notice template"))
      m_DbFields.Add(New DBField(TableName, Fields.Email_Subject.ToString, False, GetType(String), 250, , , , , "The subject that the email should have that contains this document."))

      Return m_DbFields

    End Function

    ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    Dim m_DbFields As DBFieldCollection

    Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' These are two separate constraints: GUIDs must be unique, and so must notice names. Two
      ' templates therefore cannot share the name that GUIDRelationship shows.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Notice_Name)})
    End Sub

    ''' <summary>
    ''' Left empty because this table refers to no other table; the links run the other way, from
    ''' tables that call RelateToNoticeGUID.
    ''' </summary>
    Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    ''' <summary>
    ''' Adds no extra indexes; the two unique constraints are the only per-column rules on this
    ''' table.
    ''' </summary>
    Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim FieldName As String = Me(WhichField).PermName
        If IncludeTableInName = True Then FieldName = TableName & "." & FieldName
        Return FieldName
      End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description() As String
      Get
        Return "The main table that tracks late payment notices"
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property
#End Region ' SchemaManager Interface

    ''' <summary>
    ''' A fresh instance supplies the table name and the GUID column name. Both rules default to
    ''' Rule.None, and LatePaymentActions relies on those defaults for both of its notice columns,
    ''' so deleting or rekeying a notice does not cascade into actions.
    ''' </summary>
    Friend Shared Sub RelateToNoticeGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal deleteAction As Rule = Rule.None, Optional ByVal updateAction As Rule = Rule.None)
      Dim Relation As New LatePaymentNoticeMain
      ADOMod.CreateForeignKey(DsMain:=p_dsNew, MainTableName:=p_TableToRelate, RelatedTableName:=Relation.TableName, FieldToIndex:=p_FieldToRelate, RelatedField:=Relation.Fn(LatePaymentNoticeMain.Fields.GUID), DeleteRule:=deleteAction, UpdateRule:=updateAction)
    End Sub
    ''' <summary>
    ''' Builds a relationship keyed on GUID that displays Notice_Name. Passing Nothing leaves
    ''' CustomTranslatedFieldName unset. LatePaymentActions passes Notice_To_Commanding_Officer for
    ''' its commander notice column, while its subscriber notice column uses the default.
    ''' </summary>
    Shared Function GUIDRelationship(Optional ByVal customCaption As String = Nothing) As DBField.SchemaRelationship
      Dim NoticeMain As New LatePaymentNoticeMain
      Dim rel As New Unique.Utilities.DBField.SchemaRelationship(NoticeMain, LatePaymentNoticeMain.Fields.GUID.ToString, New String() {LatePaymentNoticeMain.Fields.Notice_Name.ToString})
      rel.CustomTranslatedFieldName = customCaption
      Return rel
    End Function

  End Class ' LatePaymentNoticeMain
End Namespace ' Unique.CAIRS.Common.Schema
