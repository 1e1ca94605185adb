' Defines the time-entry table: hours a user logged against one work center of one work ticket,
' with a description and the date of the work. Columns are built on first access to DBFields and
' cached. The field definitions carry relationship metadata for ticket, work center and user.
' CreateForeignKeyConstraints creates foreign keys only for ticket and work center, so the DataSet
' must already hold those tables when it runs.
Imports Unique.Utilities

Namespace Schema
  Public Class WorkTicketLogTime
    Inherits BaseWorkTicketBetaSchema
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Constructors"

    Public Sub New()

    End Sub

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim mdp As New Unique.Meta.DBSchema.MetaSchemaProperties
      mdp.ActionClass.Add("WorkOrder")
      Return mdp
    End Function

#End Region

#Region "Table Properties"

    ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, WorkTicketLogTime.Fields.GUID.ToString, True, GetType(System.Guid)))
      m_DbFields.Add(New DBField(TableName, WorkTicketLogTime.Fields.WorkTicketGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentValue, WorkTicket.GUIDRelationship, , , "The work ticket that was worked on."))
      m_DbFields.Add(New DBField(TableName, WorkTicketLogTime.Fields.WorkCenterGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentValue, WorkCenter.GUIDRelationship, , , "The work center being worked on within the work ticket."))
      ' UserLookup.GUIDRelationship is called with Nothing; the user column gets relationship
      ' metadata here, but CreateIndexes gives it only an index and no foreign key.
      m_DbFields.Add(New DBField(TableName, WorkTicketLogTime.Fields.UserGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentValue, UserLookup.GUIDRelationship(Nothing), , , "The user who worked on this ticket."))
      m_DbFields.Add(New DBField(TableName, WorkTicketLogTime.Fields.Description.ToString, False, GetType(System.String), 1000, DbFieldDefault.CurrentValue, , , , "Description of the work that was performed."))
      m_DbFields.Add(New DBField(TableName, WorkTicketLogTime.Fields.Hours_Worked.ToString, True, GetType(System.Decimal), , DbFieldDefault.CurrentValue, , , , "The number of hours worked on this ticket."))
      ' Date_Added uses the CurrentDateTime default, unlike the other columns here, which give
      ' CurrentValue; Description is capped at 1000 characters.
      m_DbFields.Add(New DBField(TableName, WorkTicketLogTime.Fields.Date_Added.ToString, True, GetType(System.DateTime), , DbFieldDefault.CurrentDateTime, , , , "The date that the work was performed."))

      Return m_DbFields
    End Function
    Private m_DbFields As DBFieldCollection
    ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        ' The first access builds the columns, and later accesses reuse the cached collection.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' Only GUID is unique, so a user can log any number of entries for the same ticket and work
      ' center.
      Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkTicketLogTime.Fields.GUID)})
    End Sub
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Both links cascade, so deleting a ticket or work center removes its time entries. The work
      ' center link goes to WorkCenter through RelateToWorkCenterGUID, not to the ticket's work
      ' center association as the position tables do.
      WorkTicket.RelateToGUID(dsNew, TableName, Fn(WorkTicketLogTime.Fields.WorkTicketGUID), Data.Rule.Cascade, Data.Rule.Cascade)
      WorkCenter.RelateToWorkCenterGUID(dsNew, TableName, Fn(WorkTicketLogTime.Fields.WorkCenterGUID), Data.Rule.Cascade, Data.Rule.Cascade)
    End Sub
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ' Indexes the three lookup columns, including UserGUID, which has no foreign key.
      Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(WorkTicketLogTime.Fields.WorkCenterGUID)})
      Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(WorkTicketLogTime.Fields.WorkTicketGUID)})
      Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(WorkTicketLogTime.Fields.UserGUID)})
    End Sub

    ''' <summary>
    ''' Default property that looks the column up by the enum member's name, which must match a name
    ''' added in GetFields.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(WhichField As WorkTicketLogTime.Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    ReadOnly Property Fn(WhichField As WorkTicketLogTime.Fields, Optional IncludeTableInName As Boolean = False) As String
      'Returns the proper name of a field
      Get
        Dim s As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then
          s = TableName & "." & s
        End If
        Return s
      End Get
    End Property

    ''' <summary>
    ''' Concatenates the qualified column, Operator and Value without spaces or quoting, so both
    ''' strings must already be valid SQL; for example, (WorkTicketGUID, "=", "T.GUID") gives
    ''' TableName.PermName=T.GUID.
    ''' </summary>
    Public Function SQLJoin(WhichField As WorkTicketLogTime.Fields, [Operator] As String, Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

#Region "Functions"

    ReadOnly Property Description As String
      Get
        Return "Shows the number of hours a user has worked on a particular work center of a work ticket."
      End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

#End Region
  End Class
End Namespace
