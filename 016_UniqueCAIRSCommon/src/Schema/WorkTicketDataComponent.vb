' Defines the table that stores a value for each data component of a work ticket, optionally one
' per work center, for code that builds a DataSet schema. Column definitions are built on first
' access to DBFields and then cached, and Fn, DBFieldItem and SQLJoin all read column names from
' that cache. The constraint and index methods expect dsNew to already hold this table. The
' foreign key method also needs the work ticket and work center association tables, and
' RelateToGUID lets other tables point at this table's GUID.
Imports Unique.CAIRS.Common.WorkOrders.woDataComponents
Imports Unique.Utilities

Namespace Schema
  Public Class WorkTicketDataComponent
    Inherits BaseWorkTicketBetaSchema
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Constructors"

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Builds a new properties object on each call, tagged with the single action class
    ''' "WorkOrder".
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim mdp As New Unique.Meta.DBSchema.MetaSchemaProperties
      mdp.ActionClass.Add("WorkOrder")
      Return mdp
    End Function

#End Region

#Region "Table Properties"

    ''' <summary>
    ''' TblName comes from BaseWorkTicketBetaSchema, and every column, constraint and qualified name
    ''' in this class is built from it.
    ''' </summary>
    ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Replaces m_DbFields with a fresh collection filled in the order listed; DBFields calls it
    ''' only while the cache is empty, so the list is built once per instance.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponent.Fields.GUID.ToString, True, GetType(System.Guid)))
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponent.Fields.WorkTicketGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.CurrentValue, , , , "Identifies the Work Ticket for the Work Ticket Field."))
      ' The last argument attaches a dropdown over the componentType enum, so this byte column is
      ' picked from the component types.
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponent.Fields.WorkFlowDataComponentID.ToString, True, GetType(System.Byte), , DbFieldDefault.CurrentValue, , , , "Reference to the data component type.", , DropDownDataComponent))
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponent.Fields.WorkTicketWorkCenterGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.CurrentValue, , , , "An optional reference to a specific work center in the ticket.  If a work center is provided, then the field can have a differen value in each work center."))
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponent.Fields.Value.ToString, False, GetType(System.String), 255, DbFieldDefault.CurrentValue, , , , "Provides the Value for the Work Ticket Field."))
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponent.Fields.ExtendedValue.ToString, False, GetType(System.String), , DbFieldDefault.CurrentValue, , , , "Provides the Extended Value for the Work Ticket Field.  This field is used only if the value of the field is too large to fit in the value field."))
      m_DbFields.Add(New DBField(TableName, WorkTicketDataComponent.Fields.Required.ToString, True, GetType(System.Boolean), , DbFieldDefault.CurrentValue, , , , "Determines whether or not the system requires this field to be filled out before closing a work center in the ticket."))

      Return m_DbFields
    End Function

    ''' <summary>
    ''' Returns a new manager on each call; being Shared, it needs no instance of the schema.
    ''' </summary>
    Friend Shared Function DropDownDataComponent() As DBField.DropdownManagerClass
      Return New DBField.DropdownManagerClass(GetType(componentType))
    End Function

    Private m_DbFields As DBFieldCollection
    ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' Creates two unique keys: GUID alone, and the ticket, component and work center triple.
      ' With the triple, one ticket can hold component 3 once under work center A and once under
      ' B, but a second (ticket, 3, A) row is rejected.
      Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkTicketDataComponent.Fields.GUID)})
      Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(WorkTicketDataComponent.Fields.WorkTicketGUID),
                                                                                           Fn(WorkTicketDataComponent.Fields.WorkFlowDataComponentID),
                                                                                           Fn(WorkTicketDataComponent.Fields.WorkTicketWorkCenterGUID)})
    End Sub
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Deleting or rekeying a work ticket cascades to its component rows, while the work center
      ' link uses Rule.None, so no cascade reaches here from the association.
      WorkTicket.RelateToGUID(dsNew, TableName, Fn(WorkTicketDataComponent.Fields.WorkTicketGUID), Rule.Cascade, Rule.Cascade)
      WorkTicketWorkCenterAssoc.RelateToGUID(dsNew, TableName, Fn(WorkTicketDataComponent.Fields.WorkTicketWorkCenterGUID), Rule.None, Rule.None)
    End Sub
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(WorkTicketDataComponent.Fields.Value)})
      Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(WorkTicketDataComponent.Fields.WorkFlowDataComponentID)})
      Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(WorkTicketDataComponent.Fields.WorkTicketWorkCenterGUID)})
    End Sub

    ''' <summary>
    ''' Default property: schema(Fields.Value) looks the column up by the enum member's name, so
    ''' each name must match one added in GetFields.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(WhichField As WorkTicketDataComponent.Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property
    'Returns the proper name of a field
    ReadOnly Property Fn(WhichField As WorkTicketDataComponent.Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
        Dim s As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then
          s = TableName & "." & s
        End If
        Return s
      End Get
    End Property

    ''' <summary>
    ''' Concatenates with no spaces or quoting, so Operator must carry its own spacing and Value
    ''' must already be valid SQL, for example another qualified column.
    ''' </summary>
    Public Function SQLJoin(WhichField As WorkTicketDataComponent.Fields, [Operator] As String, Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

    ''' <summary>
    ''' Links p_TableToRelate's column to this table's GUID, using a throwaway instance for the
    ''' table and column names; WorkTicketDataComponentPosition uses it for its
    ''' TicketDataComponentGUID. Both tables must already be in p_dsNew.
    ''' </summary>
    Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_TicketFieldGUIDFieldToRelate As String, DeleteRule As Data.Rule, UpdateRule As Data.Rule)
      Dim DT As New WorkTicketDataComponent
      Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, DT.TableName, p_TicketFieldGUIDFieldToRelate,
                                               DT.Fn(WorkTicketDataComponent.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

#Region "Functions"
    ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    ReadOnly Property Description As String
      Get
        Return "Keeps track of the values of all data components in a work ticket."
      End Get
    End Property
#End Region
  End Class

End Namespace
