' Describes the table that records which profiles may change priorities inside each work ticket
' group, one row per group and profile pair. DBFields builds the field definitions on first use.
' The three Create methods then add constraints, foreign keys and indexes to a DataSet, and each
' looks up this table by name in it, so the table must already be there. GroupGUID reaches
' WorkTicketGroup through that class's shared helpers and ProfileGUID reaches Profile. The table
' reports itself as not visible to users.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities


Namespace Schema

    Public Class WorkTicketGroupAllowedUsers
        Inherits BaseWorkTicketBetaSchema
        Implements IClsDatabaseSchema, IClsDataDefinition


        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim rtn As New MetaSchemaProperties
            With rtn
                .ActionClass.Add("WorkOrder")
            End With
            Return rtn
        End Function

        ''' <summary>
        ''' As in the other group tables, these member names are also the field names, since
        ''' GetFields passes each member's text to DBField.
        ''' </summary>
        Public Enum Fields
            GUID
            GroupGUID
            ProfileGUID
        End Enum

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' Only this field carries a relationship object, taken from
            ' WorkTicketGroup.GUIDRelationship; ProfileGUID passes Nothing there even though a
            ' foreign key to Profile is added later.
            m_DbFields.Add(New DBField(TableName, Fields.GroupGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, WorkTicketGroup.GUIDRelationship(), Nothing, DBField.SqlAggregateType.None, "The group that the profile has permission to change.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.ProfileGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The profile that is allowed to make changes to this group.", False, Nothing, False, Nothing, Nothing))


            Return m_DbFields
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Built on the first read and reused after, through GetFields.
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
            ' The pair is unique, so a profile is listed at most once per group, while the same
            ' profile may appear in many groups.
            ADOMod.CreateUNIQUEConstraint(DsNew.Tables(TableName), New String() {Fn(Fields.GroupGUID), Fn(Fields.ProfileGUID)})

        End Sub

        Public Sub CreateForeignKeyConstraints(DsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both keys cascade on delete and update: removing a group or a profile deletes its
            ' permission rows, and a changed parent GUID is copied into them.
            WorkTicketGroup.RelateToGUID(DsNew, TableName, Fn(Fields.GroupGUID), Data.Rule.Cascade, Data.Rule.Cascade)
            Profile.RelateToProfileGUID(DsNew, TableName, Fn(Fields.ProfileGUID), Data.Rule.Cascade, Data.Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(DsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Single-column indexes serve lookups from either side: a group's profiles or a
            ' profile's groups.
            ADOMod.CreateIndexNonUnique(DsNew.Tables(TableName), New String() {Fn(Fields.GroupGUID)})
            ADOMod.CreateIndexNonUnique(DsNew.Tables(TableName), New String() {Fn(Fields.ProfileGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Same naming rule as in WorkTicketGroup: the PermName, optionally prefixed with
        ''' "TableName.".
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

        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Determines which profiles can make changes to the priorities within a work ticket group."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                ' Unlike the other two group tables, this one reports False.
                Return False
            End Get
        End Property
    End Class
End Namespace
