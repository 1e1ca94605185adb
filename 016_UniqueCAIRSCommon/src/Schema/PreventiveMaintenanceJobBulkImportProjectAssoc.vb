' Describes the schema of a link table that joins preventive maintenance jobs to bulk import
' projects, one row per pair. GetChanges reports that the BulkImportProjectGUID column was
' previously named StandardSetImportProjectGuid. DBFields builds the three Guid columns lazily.
' The Create methods add a unique pair constraint, two cascading foreign keys and an index to a
' DataSet that already holds the table.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.CairsSchemaHelper
Imports Unique.Meta

Namespace Schema
Partial Public Class PreventiveMaintenanceJobBulkImportProjectAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    Public Enum Fields
        GUID
        PreventiveMaintenanceJobGUID
        BulkImportProjectGUID
    End Enum

    Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

        Dim lstChanges As New List(Of Utility.ChangeSchemaItem)
        ' The old column name is a literal because it is no longer a member of Fields; the new
        ' name is taken from the enum, so it stays in step with Fn.
        lstChanges.Add(Utility.ChangeSchemaItem.RenamedField("StandardSetImportProjectGuid", Fields.BulkImportProjectGUID.ToString, New Date(2021, 6, 28)))
        Return lstChanges

    End Function

    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New DBSchema.MetaSchemaProperties
        properties.ActionClass.Add("WorkOrder")
        properties.ActionClass.Add("PreventiveMaintenanceJob")

        Return properties
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        Dim dbf As DBField
        dbf = New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NewGuid)
        m_DbFields.Add(dbf)

        dbf = New DBField(TableName, Fields.PreventiveMaintenanceJobGUID.ToString(), True, GetType(Guid))
        dbf.FieldDescription = "Relates to the PreventiveMaintenanceJob table."
        m_DbFields.Add(dbf)

        dbf = New DBField(TableName, Fields.BulkImportProjectGUID.ToString(), True, GetType(Guid))
        dbf.FieldDescription = "Relates to the BulkImportProject table."
        m_DbFields.Add(dbf)

        Return m_DbFields
    End Function

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' A job can be linked to a given bulk import project only once. A second row with the same
        ' job GUID and project GUID breaks this constraint, while the same job may link to several
        ' different projects.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.PreventiveMaintenanceJobGUID), Fn(Fields.BulkImportProjectGUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both calls pass Rule.Cascade for both rule arguments. Under ADO.NET's Cascade rule,
        ' association rows follow deletes and key changes in either parent table.
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobGUID), Rule.Cascade, Rule.Cascade)
        BulkImportProject.RelateToGUID(dsNew, Me.TableName, Fn(Fields.BulkImportProjectGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Only BulkImportProjectGUID gets a separate index here; the job column gets none of its
        ' own.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BulkImportProjectGUID))
    End Sub

    Overloads ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built on the first read and then reused; GetFields also stores the collection.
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
            ' Unlike the import tables, this returns the enum member's name directly without
            ' reading DBFields, so it never triggers GetFields. With the prefix it yields, for
            ' example, "PreventiveMaintenanceJobBulkImportProjectAssoc.GUID".
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Public Shared ReadOnly Property TblName As String = "PreventiveMaintenanceJobBulkImportProjectAssoc"

    Public ReadOnly Property Description() As String
        Get
            Return "Association between a Preventive Maintenance Job and a Bulk Import Project component"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
End Class
End Namespace
