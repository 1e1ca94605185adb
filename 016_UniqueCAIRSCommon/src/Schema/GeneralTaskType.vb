' Describes the lookup table of general task types: a GUID key and a type name of up to 50
' characters, each with its own unique constraint. The field list is built lazily into a cached
' DBFieldCollection that DBFieldItem, Fn and SQLJoin read by Fields member name. Other schema
' classes call the shared RelateToGUID to add a foreign key to this table's GUID, and
' GUIDRelationship to describe that link with the type name column beside the key.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' Maintain a list of general task types to relate to general tasks.
''' </summary>
<Serializable()> _
Public Class GeneralTaskType
#Region "Table Schema"
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    ''' <summary>
    ''' Returns a new MetaSchemaProperties on every call, tagged with the WorkOrder action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim props As New MetaSchemaProperties
        props.ActionClass.Add("WorkOrder")
        Return props
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    Private Function GetFields() As DBFieldCollection
        ' Assigning m_DbFields first keeps the Me.DBFields calls below from recursing back into
        ' GetFields.
        m_DbFields = New DBFieldCollection

        ' ___ Primary Key and Foreign Keys
        Me.DBFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        ' Type names are limited to 50 characters and made unique in CreateTableConstraints, so no
        ' two types share a name.
        Me.DBFields.Add(New DBField(TableName, Fields.General_Task_Type.ToString, True, GetType(String), 50, DbFieldDefault.NOT_SET, Nothing, Nothing, DBField.SqlAggregateType.NOT_SET, "The type of cell phone."))
        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The list is built once on first access; later reads return the same collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' ___ Alternate Key
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
        ' The type name is constrained separately from GUID, so each column must be unique on its
        ' own.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.General_Task_Type, False)})
    End Sub

    ''' <summary>
    ''' This table holds no foreign keys; tables that reference it use RelateToGUID.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' The key is the Fields member's ToString, matching the name GetFields gave each
            ' DBField.
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' With IncludeTableInName True the result is TableName, a dot and the PermName;
            ' otherwise just the PermName.
            Dim Name As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Name = TableName & "." & Name
            End If
            Return Name
        End Get
    End Property
    ''' <summary>
    ''' Returns the table-qualified column name joined to Value by Operator, with Value inserted as
    ''' given.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' For example, SQLJoin(Fields.General_Task_Type, "=", "'x'") gives TableName.PermName='x',
        ' with no spaces added around the operator.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    Public ReadOnly Property Description() As String
        Get
            Return "Maintain a list of general task types to relate to general tasks."
        End Get
    End Property
    ''' <summary>
    ''' If true then the table has relevant data to the problem customer. If false then it is only required for system processing and should NEVER be interacted with.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
    Private m_DbFields As DBFieldCollection
    Public Enum Fields
        GUID
        General_Task_Type
        Background_Color
        Text_Color
    End Enum

#End Region
#Region "Related GUID relationship"
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim o As New GeneralTaskType
        ' A temporary instance supplies the parent table name and GUID column; the caller chooses
        ' both delete and update rules.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, o.TableName, p_GUIDFieldToRelate, o.Fn(Fields.GUID, False), DeleteRule, "", UpdateRule)
    End Sub
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim o As New GeneralTaskType
        ' Builds the relationship from this instance, the GUID key name and a one-element array
        ' with General_Task_Type, all as enum member names.
        Return New DBField.SchemaRelationship(o, Fields.GUID.ToString, New String() {Fields.General_Task_Type.ToString})
    End Function
#End Region
End Class
End Namespace
