' Describes the link table between a standard set and a billed assignment. It exposes the table
' name, two Guid columns, a unique constraint per column and foreign keys to BilledAssignment and
' StandardSetDevice. All column names come from the Fields enum text. The field collection is
' created on the first DBFields read and cached in m_DbFields.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class BilledAssignmentStandardSetDeviceAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsBilledAssignmentAssociationSchema

#Region "DATA DEFINITION"

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

        Dim props As New Meta.DBSchema.MetaSchemaProperties

        ' The entry StandardSetDevice names the linked record type; the remaining four are shared
        ' with the other billed-assignment link tables.
        props.ActionClass.Add("BilledAssignment")
        props.ActionClass.Add("StandardSetDevice")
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
    ''' Both columns are Guid typed. The record column is named StandardSetGUID, and that same name
    ''' is used in the foreign key to StandardSetDevice.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.StandardSetGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds once on first use; every later read returns the same collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Unique constraints on each column alone, not on the pair. Each standard set appears in
        ' at most one link row, and each billed assignment in at most one.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BilledAssignmentGUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.StandardSetGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), Data.Rule.None, Data.Rule.None)
        ' The StandardSetGUID column is keyed to StandardSetDevice with Rule.Cascade for delete
        ' and update. The billed assignment key uses Rule.None for both.
        StandardSetDevice.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetGUID), Data.Rule.Cascade, Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.StandardSetGUID, True) returns TableName &amp; ".StandardSetGUID".
    ''' Without the flag, it returns just "StandardSetGUID".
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
            Return "Relates standard set to billing data."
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
    ''' The standard set Guid column is the record side of this association.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName() As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            Return Fields.StandardSetGUID.ToString
        End Get
    End Property

    Public ReadOnly Property AssignmentType() As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            ' This assignment type is what distinguishes this table from the sibling link tables
            ' sharing IClsBilledAssignmentAssociationSchema.
            Return Unique.DTO.Table.BilledAssignment.ItemType.Standard_Set_Device
        End Get
    End Property

    Public ReadOnly Property SchemaDefinition() As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Enum text is the column name, so these members must match the stored column names.
    ''' </summary>
    Public Enum Fields
        BilledAssignmentGUID
        StandardSetGUID
    End Enum
End Class

End Namespace
