' Describes the schema of the table that maps an external source field to an internal destination
' field for each import project, used for dependency lookups. DBFields builds the column
' definitions once, on first use. Fn turns a Fields member into the column's PermName. The three
' Create methods take a DataSet that already contains this table and add its unique constraints,
' its foreign key to ImportProject.GUID and its indexes, finding the table by TableName and the
' columns through Fn.
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CAIRS.Common.Schema.CairsSchemaHelper

Namespace Schema
Partial Public Class ImportDependencyAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition


    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New DBSchema.MetaSchemaProperties
        properties.ActionClass.Add("Import")

        Return properties
    End Function

    ''' <summary>
    ''' Fills m_DbFields and also returns it. Only four Fields members get a column here (GUID,
    ''' ImportProjGUID, SrcField and DestField); DefaultValue is not added.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        Dim dbf As DBField
        dbf = New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NewGuid)
        m_DbFields.Add(dbf)

        dbf = New DBField(TableName, Fields.ImportProjGUID.ToString(), True, GetType(Guid))
        dbf.FieldDescription = "Foreign key to the import project"
        ' Points the column at ImportProject's GUID, with ProjectName listed alongside it, as
        ' built by ImportProject.GUIDRelationship.
        dbf.relationship = ImportProject.GUIDRelationship
        m_DbFields.Add(dbf)

        m_DbFields.Add(New DBField(TableName, Fields.SrcField.ToString(), False, GetType(String), 255) With {.FieldDescription = "External data source field name"})
        m_DbFields.Add(New DBField(TableName, Fields.DestField.ToString(), True, GetType(String), 255) With {.FieldDescription = "Internal (CAIRS.Net) field name"})

        Return m_DbFields
    End Function

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' A project can map a given DestField only once. Two rows with the same ImportProjGUID and
        ' DestField "Status" break this constraint, while the same SrcField may appear on several
        ' rows.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.ImportProjGUID), Fn(Fields.DestField))
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both the delete rule and the update rule are Rule.None, so under ADO.NET these rows are
        ' not changed when a referenced ImportProject row is deleted or its GUID changes.
        ImportProject.RelateToImportProjectGuid(dsNew, Me.TableName, Fn(Fields.ImportProjGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Each of the three lookup columns gets its own non-unique index; the uniqueness of the
        ' project and destination pair comes from CreateTableConstraints instead.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.ImportProjGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SrcField))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.DestField))
    End Sub

    Overloads ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built on first access and then reused; GetFields also stores the collection, so
            ' later reads return the same instance.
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
            ' Looks the field up in DBFields by the enum member's name and returns its PermName,
            ' prefixed with the table name and a dot when IncludeTableInName is True.
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Overloads Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' This builds "ImportDependencyAssoc.Column<Operator>Value", for example with "="
        ' "ImportDependencyAssoc.DestField='x'". Value is inserted exactly as passed, with no
        ' quoting.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public Shared ReadOnly Property TblName As String = "ImportDependencyAssoc"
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
            Return "This table stores the information needed for storing the dependency fields map. Dependency fields are used to resolve conflicts when looking up GUID value for a given text field value."
        End Get
    End Property
End Class
End Namespace
