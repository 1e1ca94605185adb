' Defines the organization-level lookup table: a GUID key, a Byte LevelNumber and a LevelName,
' each of them unique. OrgData references LevelNumber in two ways: through Relationship, which
' shows LevelName as the display column, and through a foreign key that OrgData creates. This
' table adds no foreign keys or indexes of its own. GetFields builds the field metadata once and
' DBFields caches it, and Fn reads column names from that cache.
Imports Unique.Utilities

Namespace Schema
Partial Public Class OrgLevel
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim returnMeta = New Meta.DBSchema.MetaSchemaProperties
        ' Shares the Organization action class with OrgData but leaves AlwaysAllowRead unset.
        returnMeta.ActionClass.Add("Organization")
        Return returnMeta
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The first read builds the collection through GetFields, which also assigns
            ' m_DbFields; later reads reuse the cached collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Unlike OrgData.Fn, the name comes from the registered DBField's PermName through the
            ' default property. Calling Fn therefore builds the field list and relies on the
            ' member having been added in GetFields; Fn(Fields.LevelNumber, True) gives TableName
            ' & "." followed by that PermName.
            Dim s As String = Me(WhichField).PermName
            If IncludeTableInName Then s = TableName & "." & s
            Return s
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#Region "Public Overloads Function GetFields() As DBFieldCollection"
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.NewGuid))
        ' LevelNumber is a Byte to match OrgData.Organization_Level, the column that references
        ' it. It has no size, default or description.
        m_DbFields.Add(New DBField(TableName, Fields.LevelNumber.ToString, True, GetType(Byte), Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.LevelName.ToString, True, GetType(String), 25, DbFieldDefault.Null, Nothing, , , "Provides the Level Name for the selected Organization."))

        Return m_DbFields
    End Function
#End Region

#Region "Public Overridable Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet)"
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub
#End Region

#Region "Public Overridable Sub CreateTableConstraints(ByVal dsNew As DataSet)"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUniqueConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' LevelNumber must be unique because OrgData's foreign key and archive info both treat it
        ' as the key. A unique LevelName keeps the displayed level names unambiguous.
        CreateUniqueConstraint(dsNew.Tables(TableName), Fn(Fields.LevelNumber))
        CreateUniqueConstraint(dsNew.Tables(TableName), Fn(Fields.LevelName))
    End Sub
#End Region

#Region "Public Overridable Sub CreateIndexes(ByVal dsNew As DataSet)"
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
#End Region

#Region "Public Shared Function Relationship() As DBField.SchemaRelationship"
    Friend Shared Function Relationship() As DBField.SchemaRelationship
        Dim t As New OrgLevel
        ' The relationship is keyed on LevelNumber rather than GUID, with LevelName as the column
        ' displayed for referencing fields.
        Return New DBField.SchemaRelationship(t, Fields.LevelNumber.ToString, New String() {Fields.LevelName.ToString})
    End Function
#End Region

#Region "Public Shared ReadOnly Property VisibleToUser() As Boolean"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
#End Region

#Region "Public Shared ReadOnly Property Description() As String"
    Public ReadOnly Property Description() As String
        Get
            Return "Provides information on the Organization identity and level."
        End Get
    End Property
#End Region
    Public Enum Fields
        GUID
        LevelNumber
        LevelName
        ORG_LVL
        LevelGUID
    End Enum
End Class
End Namespace
