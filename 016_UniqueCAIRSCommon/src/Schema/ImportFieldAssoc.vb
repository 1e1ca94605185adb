' Describes the schema of the table that maps each external source field of an import project to
' an internal field, and holds an optional default value for it. DBFields builds the column list
' lazily through GetFields. Fn turns a Fields member into the column's PermName, optionally
' prefixed with the table name. The Create methods expect a DataSet that already holds this table
' and add its unique constraints, its foreign key to ImportProject.GUID and one index.
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CAIRS.Common.Schema.CairsSchemaHelper

Namespace Schema
Partial Public Class ImportFieldAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition


    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New DBSchema.MetaSchemaProperties
        properties.ActionClass.Add("Import")

        Return properties
    End Function

    ''' <summary>
    ''' Every Fields member gets a column here, including DefaultValue, which is a string created
    ''' without a length argument.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        Dim dbf As DBField
        dbf = New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NewGuid)
        m_DbFields.Add(dbf)

        dbf = New DBField(TableName, Fields.ImportProjGUID.ToString(), True, GetType(Guid))
        dbf.relationship = ImportProject.GUIDRelationship
        dbf.FieldDescription = "Foreign key to the import project"
        m_DbFields.Add(dbf)

        m_DbFields.Add(New DBField(TableName, Fields.SrcField.ToString(), False, GetType(String), 255) With {.FieldDescription = "External data source field name"})
        m_DbFields.Add(New DBField(TableName, Fields.DestField.ToString(), True, GetType(String), 255) With {.FieldDescription = "Internal (CAIRS.Net) field name"})
        m_DbFields.Add(New DBField(TableName, Fields.DefaultValue.ToString(), False, GetType(String)) With {.FieldDescription = "Default value, which will be applied in certain conditions"})

        Return m_DbFields
    End Function

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' There is one row per destination field per project. For a given project, a second row
        ' mapping to DestField "Name" is rejected, whatever its SrcField.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.ImportProjGUID), Fn(Fields.DestField))
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Only DeleteRule is named; UpdateRule takes the Rule.None default declared by
        ' RelateToImportProjectGuid, so neither deletes nor GUID changes on ImportProject cascade
        ' to these rows.
        ImportProject.RelateToImportProjectGuid(dsNew, Me.TableName, Fn(Fields.ImportProjGUID), DeleteRule:=Rule.None)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Only the project column is indexed here; SrcField and DestField are not given a separate
        ' index.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.ImportProjGUID))
    End Sub

    Overloads ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built lazily once; GetFields both stores and returns the collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Default Overloads ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns the PermName of the named field, with "ImportFieldAssoc." in front when
            ' IncludeTableInName is True.
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Overloads Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' This builds "ImportFieldAssoc.Column<Operator>Value", with Value inserted as given.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public Shared ReadOnly Property TblName As String = "ImportFieldAssoc"
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Public Enum Fields
        GUID
        ImportProjGUID
        SrcField
        DestField
        DefaultValue
    End Enum

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Stores the external field to internal field mapping for an import project. Also keeps track of the default value"
        End Get
    End Property
End Class
End Namespace
