' Describes the link table that pairs a bulk import project with a billed assignment for the
' schema layer. The DBFields property builds the two Guid columns once through GetFields and
' caches them in m_DbFields. DBFieldItem, Fn and the constraint methods all derive column names
' from the Fields enum text, so the enum, the field list and the constraints always agree.
' CreateTableConstraints and CreateForeignKeyConstraints act on a DataSet that already holds a
' table named TableName. GetChanges records the project column's earlier name.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class BilledAssignmentBulkImportProjectAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsBilledAssignmentAssociationSchema, IClsChangedSchema

#Region "Changed Schema"
    ''' <summary>
    ''' Returns exactly one rename entry. The old name StandardSetImportProjectGUID maps to whatever
    ''' Fields.BulkImportProjectGUID.ToString yields, which today is BulkImportProjectGUID. Renaming
    ''' that enum member also changes the target name recorded here.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lst As New List(Of Utility.ChangeSchemaItem)

        lst.Add(Utility.ChangeSchemaItem.RenamedField("StandardSetImportProjectGUID", Fields.BulkImportProjectGUID.ToString, _
                                                      #10/23/2018#))
        Return lst
    End Function
#End Region


#Region "DATA DEFINITION"

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

        Dim props As New Meta.DBSchema.MetaSchemaProperties

        ' These five action classes recur in every billed-assignment link table here; only the
        ' second entry changes, naming the linked record type.
        props.ActionClass.Add("BilledAssignment")
        props.ActionClass.Add("BulkImportProject")
        props.ActionClass.Add("BillingAccount")
        props.ActionClass.Add("BilledAssignmentAccount")
        props.ActionClass.Add("BillingCustomerCode")

        Return props

    End Function

#End Region

#Region "TABLE PROPERTIES"

    Public ReadOnly Property TableName() As String Implements IClsBilledAssignmentAssociationSchema.TableName, IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Builds a fresh collection and stores it in m_DbFields. Both columns are Guid typed and named
    ''' from the Fields enum, so lookups by enum text in DBFieldItem find them.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The collection is built only on first access; later reads get the cached instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Each column gets its own unique constraint rather than one over the pair. So a billed
        ' assignment links to at most one project, and a project to at most one billed assignment.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BilledAssignmentGUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BulkImportProjectGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' The billed assignment side passes Rule.None for delete and update, while the project
        ' side passes Rule.Cascade for both. In ADO.NET terms, changes to a project row carry
        ' through to its link rows, but billed assignment changes do not.
        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), Data.Rule.None, Data.Rule.None)
        BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), Data.Rule.Cascade, Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.BulkImportProjectGUID) gives "BulkImportProjectGUID". With
    ''' IncludeTableInName True, it gives TableName &amp; ".BulkImportProjectGUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim s As String = WhichField.ToString()
            If IncludeTableInName Then s = (TableName & "." & s)
            Return s
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Relates bulk import project to billing data."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property BilledAssignmentGUIDFieldName() As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
        Get
            Return Fields.BilledAssignmentGUID.ToString
        End Get
    End Property

    ''' <summary>
    ''' Paired with BilledAssignmentGUIDFieldName and AssignmentType Bulk_Import_Project, this names
    ''' the column holding the linked record, here the project Guid.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName() As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            Return Fields.BulkImportProjectGUID.ToString
        End Get
    End Property

    Public ReadOnly Property AssignmentType() As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            Return Unique.DTO.Table.BilledAssignment.ItemType.Bulk_Import_Project
        End Get
    End Property

    Public ReadOnly Property SchemaDefinition() As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Member names double as column names, so renaming a member renames the column in GetFields,
    ''' Fn and the constraints alike.
    ''' </summary>
    Public Enum Fields
        BulkImportProjectGUID
        BilledAssignmentGUID
    End Enum
End Class

End Namespace
