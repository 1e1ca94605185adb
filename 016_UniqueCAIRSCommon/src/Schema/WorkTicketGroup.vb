' Describes the table of work ticket groups for the schema builder: its columns, its uniqueness
' rules and the helpers other tables use to point at a group. Callers read the columns through
' DBFields, which builds the collection on first use. Fn and SQLJoin turn enum members into stored
' column names. The two shared helpers at the end let the allowed-users and association tables add
' a foreign key or a field relationship to this table's GUID without repeating its column names.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities


Namespace Schema

    Public Class WorkTicketGroup
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Each call returns a new properties object tagged with the "WorkOrder" action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim rtn As New MetaSchemaProperties
            With rtn
                .ActionClass.Add("WorkOrder")
            End With
            Return rtn
        End Function

        ''' <summary>
        ''' Member names double as the field names given to DBField in GetFields, so DBFieldItem
        ''' finds a field by the member's text; renaming a member renames the field.
        ''' </summary>
        Public Enum Fields
            GUID
            Work_Ticket_Group
            Group_Priority
            Group_Category
        End Enum

        ''' <summary>
        ''' Replaces m_DbFields with a newly built collection and returns it; DBFields calls this
        ''' only while m_DbFields is Nothing, so the list is built once per instance.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Work_Ticket_Group.ToString, True, GetType(String), 100, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Describes the work ticket group.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Group_Priority.ToString, True, GetType(Integer), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "When displaying work tickets by group, this is the relative order that the groups appear in, from lowest number to highest.", False, Nothing, False, Nothing, Nothing))
            ' Group_Category is the only field here given False as the third argument, and it
            ' holds up to 30 characters against 100 for the group name.
            m_DbFields.Add(New DBField(TableName, Fields.Group_Category.ToString, False, GetType(String), 30, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Describes the type or category of group for each record.", False, Nothing, False, Nothing, Nothing))


            Return m_DbFields
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(DsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Besides the GUID, the group name must be unique on its own, so two groups can't
            ' share a name.
            ADOMod.CreateUNIQUEConstraint(DsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(DsNew.Tables(TableName), New String() {Fn(Fields.Work_Ticket_Group)})
        End Sub

        ''' <summary>
        ''' Left empty because this table points at no other table; tables that reference it add
        ''' their own keys through RelateToGUID.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(DsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(DsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName, prefixed with the table name and a dot when
        ''' IncludeTableInName is True, giving "TableName.PermName" for qualified use.
        ''' </summary>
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
        ''' Joins the qualified name, operator and value with no spaces added, so
        ''' SQLJoin(Fields.GUID, " = ", "x.GroupGUID") needs the spacing inside the operator.
        ''' </summary>
        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Groups to divide work tickets into.  Work Tickets can be added to more than one group."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Creates a throwaway instance only to read this table's name and GUID column, then adds a
        ''' key from p_relatedGUIDFieldName in p_TableToRelate to that GUID, using the caller's
        ''' delete and update rules.
        ''' </summary>
        Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_relatedGUIDFieldName As String, DeleteRule As Rule, UpdateRule As Rule)

            Dim tbl As New WorkTicketGroup

            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_relatedGUIDFieldName, tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub

        ''' <summary>
        ''' Returns a relationship to this table's GUID column, passing the group name column in the
        ''' array; WorkTicketGroupAllowedUsers hands it to its GroupGUID field.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship

            Dim sch As New WorkTicketGroup()
            Dim rtn As New DBField.SchemaRelationship(sch, sch.Fn(Fields.GUID), New String() {sch.Fn(Fields.Work_Ticket_Group)})

            Return rtn

        End Function


    End Class
End Namespace
