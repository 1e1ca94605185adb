' Describes the log table for TDM to VoIP bulk conversion sessions. Each row belongs to a project
' through ProjectGuid and records when the session ran, how many items it touched and how long it
' took. Fields are built lazily into m_DbFields on the first DBFields read, and Fn and SQLJoin
' derive names from that cache. RelateToSessionGUID lets another table reference a session's GUID.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class TDMToVoipProjectLogSession
  Implements IClsDatabaseSchema, IClsDataDefinition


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
    ' GetFields adds columns only for the first five Fields members, GUID through
    ' Session_Duration_in_Seconds.
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
    m_DbFields.Add(New DBField(TableName, Fields.ProjectGuid.ToString, True, GetType(System.Guid)))
    m_DbFields.Add(New DBField(TableName, Fields.Session_Date.ToString, True, GetType(System.DateTime),,,,,, "Conversion Date"))
    m_DbFields.Add(New DBField(TableName, Fields.Affected_Items_Count.ToString, False, GetType(System.Int32),,,,,, "Number of project items affected by the conversion session."))
    ' Stored as Double, so a duration can carry fractional seconds, e.g. 12.5.
    m_DbFields.Add(New DBField(TableName, Fields.Session_Duration_in_Seconds.ToString, False, GetType(System.Double),,,,,, "Total Conversion Time, (seconds)"))

    Return m_DbFields
  End Function

  Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ' Only GUID is unique, so one project can have many session rows.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    ' Ties every session row to a project GUID in the project main table.
    TDMToVoipProjectMain.RelateToProjectGUID(dsNew, TableName, Fn(Fields.ProjectGuid))
  End Sub

  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

  End Sub


  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
    Get
      ' Uses the enum member's name as the lookup key, matching the names GetFields used.
      Return DBFields(WhichField.ToString)
    End Get
  End Property


  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' With IncludeTableInName = True the result is TblName & "." & PermName. Otherwise it is
      ' PermName alone.
      Dim RetValue As String = DBFieldItem(WhichField).PermName
      If IncludeTableInName = True Then RetValue = TableName & "." & RetValue
      Return RetValue
    End Get
  End Property


  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' Concatenates with no added spaces or quoting, so Operator and Value must already be
    ' well-formed SQL text.
    Return Me.Fn(WhichField, True) & [Operator] & Value
  End Function

  Public ReadOnly Property Description() As String
    Get
      Return "Table storing session log information for Tdm to VoIP bulk conversion session."
    End Get
  End Property

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property

  Public Shared Sub RelateToSessionGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
                                        ByVal p_FieldToRelate As String, _
                                        Optional ByVal DeleteRule As System.Data.Rule = Rule.None, Optional UpdateRule As System.Data.Rule = Rule.None)

    ' A temporary instance provides the table name and GUID column for the parent side of the
    ' foreign key.
    Dim t As New TDMToVoipProjectLogSession
    ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, t.TableName, p_FieldToRelate, t.Fn(Fields.GUID, False), DeleteRule, "", UpdateRule)
  End Sub
    Public Enum Fields
        GUID
        ProjectGuid
        Session_Date
        Affected_Items_Count
        Session_Duration_in_Seconds
        TdmToVoipConversionLogSession_Proj_ID
        TdmToVoipProjectGuid
        VersionId
    End Enum
End Class
End Namespace
