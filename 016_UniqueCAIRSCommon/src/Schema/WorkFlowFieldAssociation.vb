' Describes a table that links a work center placed in a work flow to a custom work flow field,
' recording whether that field is required and where it sits in order. The column list is built on
' first use of DBFields and then cached in m_DbFields. DBFieldItem, Fn and SQLJoin all look
' columns up in that cache by the name of a Fields member. The DataSet hooks add a cascading
' foreign key to the work center association, a non-unique index on association plus position, and
' two unique constraints: one on GUID, and one that lets each custom field appear at most once per
' work center association.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Public Class WorkFlowFieldAssociation
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    #Region " Schema Table Definition "
    'All schema objects should Implement IClsDatabaseSchema and IClsDataDefinition
    #Region " Use Shared Fields as Default "
    '*****Start Default Set of Fields****

    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        ' Each entry pairs a column name, given as a literal string, with the date of its change,
        ' for schema-change tracking.
        Dim result As New List(Of Utility.ChangeSchemaItem)
        result.Add(New Utility.ChangeSchemaItem("Field_Name", New Date(2009, 8, 26)))
        result.Add(New Utility.ChangeSchemaItem("Table_Name", New Date(2009, 8, 26)))
        result.Add(New Utility.ChangeSchemaItem("IsOptional", New Date(2009, 8, 26)))
        result.Add(New Utility.ChangeSchemaItem("IsComponent", New Date(2009, 8, 26)))
        result.Add(New Utility.ChangeSchemaItem("IsDataGroup", New Date(2009, 8, 26)))
        result.Add(New Utility.ChangeSchemaItem("IsInGroup", New Date(2009, 8, 26)))
        result.Add(New Utility.ChangeSchemaItem("DisplayName", New Date(2009, 8, 26)))
        Return result
    End Function


    #Region " Default Fields "
    ''' <summary>
    ''' Shared, so other code can get the table name without an instance; TableName passes it
    ''' through to satisfy the interface.
    ''' </summary>
    Public Shared ReadOnly Property TblName() As String
        Get
            Return "WorkFlowFieldAssociation"
        End Get
    End Property

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Assigns the new collection to m_DbFields itself and also returns it, so the assignment in
    ''' DBFields stores the same object; calling this again replaces the cached collection.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0))
        m_DbFields.Add(New DBField(TableName, Fields.WorkFlowWorkCenterAssocGUID.ToString, True, GetType(Guid), 0, _
            DbFieldDefault.MakeGuid, Nothing,,, "Relates to an instance of a work center that has been added to a work flow."))
        ' The relationship comes from WorkFlowCustomField.GUIDRelationship;
        ' CreateForeignKeyConstraints here relates only the work center association column.
        m_DbFields.Add(New DBField(TableName, Fields.WorkFlowCustomFieldGUID.ToString, True, GetType(Guid), 0, _
            DbFieldDefault.MakeGuid, WorkFlowCustomField.GUIDRelationship(Nothing),,, "Related custom work flow field that has been associated with the current work center in this work flow.",,, True))
        ' Required and Position both default to zero, which is False for the Boolean column.
        m_DbFields.Add(New DBField(TableName, Fields.Required.ToString, True, GetType(Boolean), 0, _
            DbFieldDefault.MakeZero, Nothing,,, "Determines whether or not the field is required."))
        m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, True, GetType(Integer), 0, _
            DbFieldDefault.MakeZero, Nothing,,, "Order the data is sorted in."))


        Return m_DbFields
    End Function

    'Needed by DBAdapters
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The collection is built once, on first access, and every later lookup through
            ' DBFieldItem or Fn reuses it.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    'Needed by DBAdapters
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade on both rules means that deleting or rekeying a work center association row
        ' deletes or rekeys its field rows in the DataSet.
        WorkFlowWorkCenterAssociation.RelateToGUID(dsNew, TableName, Fn(Fields.WorkFlowWorkCenterAssocGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    'Needed by DBAdapters
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Association first, then Position, matching a read of one work center's fields in their
        ' stored order.
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowWorkCenterAssocGUID), Fn(Fields.Position)})
    End Sub

    'Needed by DBAdapters
    'Create Constraints
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' For example, the same custom field under two different work center associations is
        ' allowed, but adding it twice to one association is rejected.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.WorkFlowWorkCenterAssocGUID), Fn(Fields.WorkFlowCustomFieldGUID))
    End Sub

    ''' <summary>
    ''' Member names double as column names: GetFields registers each column by ToString and
    ''' DBFieldItem looks it up by the same string, so renaming a member renames the column.
    ''' </summary>
    Public Enum Fields
        GUID
        WorkFlowWorkCenterAssocGUID
        WorkFlowCustomFieldGUID
        Required
        Position
    End Enum

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.Position, True) yields "WorkFlowFieldAssociation." followed by the
    ''' PermName of the Position column.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim result As String
            result = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                result = TableName & "." & result
            End If
            Return result
        End Get
    End Property
    ''' <summary>
    ''' Pieces are joined with no spacing or quoting, so SQLJoin(Fields.Required, "=", "1") gives
    ''' the qualified column name followed by "=1"; the caller supplies any quoting Value needs.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    '*****End Default Set of Fields *****
    #End Region
    #End Region
    #End Region

    #Region "IClsDataDefinition Interface"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return "Provides an Association between Work Flow and Work Center. Relates Work Flow to Time Frame, Field Name, and Table Name. Establishes required Administration for Work Flow Fields and the identity of any Component."
        End Get
    End Property
    #End Region

    ''' <summary>
    ''' Tags the table with the WorkOrder action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim toReturn As New MetaSchemaProperties
        toReturn.ActionClass.Add("WorkOrder")
        Return toReturn
    End Function

End Class
End Namespace
