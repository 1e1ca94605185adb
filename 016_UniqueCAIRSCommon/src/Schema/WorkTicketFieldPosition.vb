' Defines the table that records where each ticket field sits within a ticket work center. Columns
' are built on first access to DBFields and cached, and Fn, DBFieldItem and SQLJoin read names
' from that cache. CreateTableConstraints needs this table in the DataSet.
' CreateForeignKeyConstraints also needs the work center association and WorkTicketField tables,
' linking to each through its RelateToGUID helper.
Imports Unique.Utilities

Namespace Schema
  Public Class WorkTicketFieldPosition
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

    ''' <summary>
    ''' Fills a fresh collection and also stores it in m_DbFields. FieldPosition is Int32 here,
    ''' wider than the Int16 used for data component positions.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, WorkTicketFieldPosition.Fields.GUID.ToString, True, GetType(System.Guid)))
      m_DbFields.Add(New DBField(TableName, WorkTicketFieldPosition.Fields.TicketWorkCenterGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentValue, , , , "Identifies the Ticket Work Center."))
      m_DbFields.Add(New DBField(TableName, WorkTicketFieldPosition.Fields.TicketFieldGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentValue, , , , "Identifies the Ticket Field."))
      m_DbFields.Add(New DBField(TableName, WorkTicketFieldPosition.Fields.FieldPosition.ToString, True, GetType(System.Int32), , DbFieldDefault.CurrentValue, , , , "Identifies the Field Position within the ticket work center."))
      Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        ' The first access builds the columns, and later accesses reuse the same collection for
        ' this instance.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' Each ticket field gets at most one position per ticket work center: a second row for the
      ' same (work center, field) pair is rejected, while GUID is separately unique.
      Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkTicketFieldPosition.Fields.TicketWorkCenterGUID), Fn(WorkTicketFieldPosition.Fields.TicketFieldGUID)})
      Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkTicketFieldPosition.Fields.GUID)})
    End Sub
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Both links use Rule.None, so removing a work center association or ticket field does not
      ' cascade into these position rows.
      WorkTicketWorkCenterAssoc.RelateToGUID(dsNew, TableName, Fn(WorkTicketFieldPosition.Fields.TicketWorkCenterGUID), Rule.None, Rule.None)
      WorkTicketField.RelateToGUID(dsNew, TableName, Fn(WorkTicketFieldPosition.Fields.TicketFieldGUID), Rule.None, Rule.None)
    End Sub
    ''' <summary>
    ''' Adds no indexes; only the two unique constraints key this table.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' Default property that looks the column up by the enum member's name, which must match a name
    ''' added in GetFields.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(WhichField As WorkTicketFieldPosition.Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property
    'Returns the proper name of a field
    ReadOnly Property Fn(WhichField As WorkTicketFieldPosition.Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
        ' With IncludeTableInName the stored column name is prefixed as TableName & "." &
        ' PermName, which SQLJoin relies on.
        Dim s As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then
          s = TableName & "." & s
        End If
        Return s
      End Get
    End Property

    ''' <summary>
    ''' Produces "Table.Column&lt;Operator&gt;Value". Value is appended unchanged, so it must already be valid SQL,
    ''' such as a qualified column name.
    ''' </summary>
    Public Function SQLJoin(WhichField As WorkTicketFieldPosition.Fields, [Operator] As String, Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

#Region "Functions"
    ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    ReadOnly Property Description As String
      Get
        Return "Identifies the Work Ticket, the Work Center, the Field, and the Field Position."
      End Get
    End Property
#End Region
  End Class

End Namespace
