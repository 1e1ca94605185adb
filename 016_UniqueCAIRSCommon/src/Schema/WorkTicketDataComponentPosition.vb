' Defines the table that records the position of each ticket data component within a ticket work
' center. Columns are built on first access to DBFields and cached for Fn, DBFieldItem and
' SQLJoin. CreateTableConstraints needs this table in the DataSet. CreateForeignKeyConstraints
' also needs the work center association table and the WorkTicketDataComponent table, because it
' links to both through their RelateToGUID helpers.
Imports Unique.Utilities

Namespace Schema
  Public Class WorkTicketDataComponentPosition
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
    ''' Fills a fresh collection and also stores it in m_DbFields. FieldPosition is Int16 here, so
    ''' positions range from -32768 to 32767, unlike the Int32 in WorkTicketFieldPosition.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponentPosition.Fields.GUID.ToString, True, GetType(System.Guid)))
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponentPosition.Fields.TicketWorkCenterGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentValue, , , , "Identifies the Ticket Work Center."))
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponentPosition.Fields.TicketDataComponentGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentValue, , , , "Identifies the Ticket Data Component."))
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponentPosition.Fields.FieldPosition.ToString, True, GetType(System.Int16), , DbFieldDefault.CurrentValue, , , , "Identifies the Field Position."))
      Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        ' The first access builds the columns, and later accesses return the same collection for
        ' the life of this instance.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' Gives a data component one position row per ticket work center: the pair (work center X,
      ' component Y) may occur only once, though Y may appear again under another work center.
      Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkTicketDataComponentPosition.Fields.TicketWorkCenterGUID), Fn(WorkTicketDataComponentPosition.Fields.TicketDataComponentGUID)})
      Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkTicketDataComponentPosition.Fields.GUID)})
    End Sub
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Both links use Rule.None, so deleting or changing a work center association or a data
      ' component cascades nothing into this table.
      WorkTicketWorkCenterAssoc.RelateToGUID(dsNew, TableName, Fn(WorkTicketDataComponentPosition.Fields.TicketWorkCenterGUID), Rule.None, Rule.None)
      WorkTicketDataComponent.RelateToGUID(dsNew, TableName, Fn(WorkTicketDataComponentPosition.Fields.TicketDataComponentGUID), Rule.None, Rule.None)
    End Sub
    ''' <summary>
    ''' Adds no indexes; the only keys on this table are the two unique constraints from
    ''' CreateTableConstraints.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' Default property that looks the column up by the enum member's name, which must match a name
    ''' added in GetFields.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(WhichField As WorkTicketDataComponentPosition.Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property
    'Returns the proper name of a field
    ReadOnly Property Fn(WhichField As WorkTicketDataComponentPosition.Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
        ' PermName is the stored column name; with IncludeTableInName it becomes TableName & "." &
        ' PermName.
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
    Public Function SQLJoin(WhichField As WorkTicketDataComponentPosition.Fields, [Operator] As String, Value As String) As String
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
        Return "Identifies the Work Ticket, the Work Center, the Data Component, and the Component Position."
      End Get
    End Property
#End Region
  End Class

End Namespace
