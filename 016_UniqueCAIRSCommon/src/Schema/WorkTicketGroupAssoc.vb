' Describes the join table that places work tickets in groups and records each ticket's priority
' within a group. DBFields builds the field list lazily. The Create methods then add uniqueness,
' foreign keys to WorkTicket and WorkTicketGroup, and indexes to a DataSet that already holds the
' table. The two foreign keys use different rules, so removing a ticket and removing a group
' behave differently. A ticket may belong to several groups but only once to each.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema


    Public Class WorkTicketGroupAssoc
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim rtn As New MetaSchemaProperties
            With rtn
                .ActionClass.Add("WorkOrder")
            End With
            Return rtn
        End Function

        Public Enum Fields
            GUID
            WorkTicketGUID
            GroupGUID
            Priority_In_Group
        End Enum

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' Unlike WorkTicketGroupAllowedUsers.GroupGUID, neither link field here passes a
            ' relationship object; the links exist only as the foreign keys added in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.WorkTicketGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Identifies the work ticket in this group.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.GroupGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Identifies the group containing the related work ticket.", False, Nothing, False, Nothing, Nothing))
            ' No constraint covers this column, so two tickets in one group may share a priority
            ' and the numbers need not be consecutive.
            m_DbFields.Add(New DBField(TableName, Fields.Priority_In_Group.ToString, True, GetType(Integer), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The priority of this work ticket relative to the other work tickets in this group.", False, Nothing, False, Nothing, Nothing))


            Return m_DbFields
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' The first read builds the collection through GetFields; later reads return that same
        ''' collection.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(DsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(DsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' One row per ticket and group pair: adding the same ticket to a group twice breaks
            ' this constraint.
            ADOMod.CreateUNIQUEConstraint(DsNew.Tables(TableName), New String() {Fn(Fields.WorkTicketGUID), Fn(Fields.GroupGUID)})

        End Sub

        Public Sub CreateForeignKeyConstraints(DsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Deleting a ticket cascades and removes its group memberships, and a changed ticket
            ' GUID is copied into them.
            WorkTicket.RelateToGUID(DsNew, TableName, Fn(Fields.WorkTicketGUID), Data.Rule.Cascade, Data.Rule.Cascade)
            ' Rule.None leaves these rows untouched when a group is deleted or its GUID changes,
            ' so while constraints are enforced a group that still holds tickets can't be removed
            ' or re-keyed until its rows here are gone.
            WorkTicketGroup.RelateToGUID(DsNew, TableName, Fn(Fields.GroupGUID), Data.Rule.None, Data.Rule.None)

        End Sub

        Public Sub CreateIndexes(DsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' These indexes back lookups of a ticket's groups and of a group's tickets.
            ADOMod.CreateIndexNonUnique(DsNew.Tables(TableName), New String() {Fn(Fields.WorkTicketGUID)})
            ADOMod.CreateIndexNonUnique(DsNew.Tables(TableName), New String() {Fn(Fields.GroupGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim rtn As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    rtn = TableName & "." & rtn
                End If
                Return rtn
            End Get
        End Property

        ''' <summary>
        ''' Produces "TableName.PermName" followed directly by Operator and Value, with no spacing
        ''' added.
        ''' </summary>
        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Associates work tickets to groups."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


    End Class
End Namespace
