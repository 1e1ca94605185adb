' Describes the schema of the table of import projects. Each project holds a name, an OleDB
' connection string, a source query, the module to import into and a description. The other import
' tables point at its GUID: RelateToImportProjectGuid adds their foreign keys, and
' GUIDRelationship supplies the relationship set on their ImportProjGUID column. Both do this by
' creating a temporary ImportProject to read the table and column names. Unlike those tables, it
' adds no foreign keys itself and reports VisibleToUser as True.
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CAIRS.Common.Schema.CairsSchemaHelper

Namespace Schema
Partial Public Class ImportProject
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition


    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New DBSchema.MetaSchemaProperties
        properties.ActionClass.Add("Import")

        Return properties
    End Function

    ''' <summary>
    ''' Fields are added in a different order from the Fields enum (ConnString before Query). Fn and
    ''' DBFieldItem look fields up by name, so that order does not affect them.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        Dim dbf As DBField
        dbf = New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NewGuid)
        m_DbFields.Add(dbf)

        m_DbFields.Add(New DBField(TableName, Fields.ProjectName.ToString(), True, GetType(String), 50) With {.FieldDescription = "Name of the import project"})
        ' AddItem hands back the DBField it added, which lets the dropdown flag be set on it right
        ' after.
        dbf = m_DbFields.AddItem(New DBField(TableName, Fields.ConnString.ToString(), True, GetType(String), 500) With {
                           .FieldDescription = "OleDB connection string to the external data source"})
        dbf.UseSimpleDropdownInClient = True
        m_DbFields.Add(New DBField(TableName, Fields.Query.ToString(), True, GetType(String)) With {.FieldDescription = "SQL query to retrive the source data"})
        m_DbFields.Add(New DBField(TableName, Fields.Action.ToString(), True, GetType(String), 255) With {.FieldDescription = "Specifies which module to import"})
        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString(), False, GetType(String)) With {.FieldDescription = "Description for the project"})

        Return m_DbFields
    End Function

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is unique; ProjectName gets a non-unique index below, so as far as these
        ' constraints go, two projects may share a name.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    ''' <summary>
    ''' Left empty because this table holds no column that references another table.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.ProjectName))
    End Sub

    Overloads ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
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
            ' Me(WhichField) calls the default DBFieldItem property, the same lookup that the
            ' other import tables write out by name.
            Fn = Me(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Overloads Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public Shared ReadOnly Property TblName As String = "ImportProject"
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Public Enum Fields
        GUID
        ProjectName
        Query
        ConnString
        [Action]
        Description
    End Enum

    Friend Shared Sub RelateToImportProjectGuid(p_dsNew As DataSet, p_TableToRelate As String, p_FieldToRelate As String, Optional DeleteRule As System.Data.Rule = Rule.None, Optional UpdateRule As System.Data.Rule = Rule.None)
        Dim ip As New ImportProject
        ' Links p_FieldToRelate in p_TableToRelate to ImportProject's GUID column. Both rules
        ' default to Rule.None, and the empty string is passed through unchanged to
        ' ADOMod.CreateForeignKey.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ip.TableName, p_FieldToRelate, ip.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim ip As New ImportProject
        ' The relationship keys on GUID and carries ProjectName in its array.
        ' ImportDependencyAssoc and ImportFieldAssoc assign it to their ImportProjGUID fields.
        Return New DBField.SchemaRelationship(ip, ImportProject.Fields.GUID.ToString(), {ImportProject.Fields.ProjectName.ToString()})
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Used to store the Import Projects information."
        End Get
    End Property
End Class
End Namespace
