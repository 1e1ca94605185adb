' Describes the link table joining a network device to a billed assignment. The class supplies the
' table name, its two Guid columns, per-column unique constraints and foreign keys to both parent
' tables. Column names always come from the Fields enum text, which keeps GetFields, Fn,
' DBFieldItem and the constraint calls consistent. The field list is built lazily on the first
' DBFields read and then reused.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class BilledAssignmentNetworkDeviceAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsBilledAssignmentAssociationSchema


#Region "DATA DEFINITION"

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

        Dim props As New Meta.DBSchema.MetaSchemaProperties

        ' The second action class names the linked record type, NetworkDevice; the other four
        ' match the sibling link tables.
        props.ActionClass.Add("BilledAssignment")
        props.ActionClass.Add("NetworkDevice")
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
    ''' Produces two Guid columns named after the Fields members. It also assigns m_DbFields itself,
    ''' so the collection is ready before DBFields stores it again.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.NetworkDeviceGUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Lazy cache: GetFields runs only while m_DbFields is still Nothing.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Separate unique constraints on each column make the link one-to-one. A device can carry
        ' only one billed assignment, and a billed assignment can cover only one device.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BilledAssignmentGUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.NetworkDeviceGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' Only the device side cascades deletes and updates, through Rule.Cascade. The billed
        ' assignment side uses Rule.None, so its changes are not propagated to link rows.
        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), Data.Rule.None, Data.Rule.None)
        NetworkDevice.RelateToGUID(dsNew, TableName, Fn(Fields.NetworkDeviceGUID), Data.Rule.Cascade, Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' The name is the enum text, optionally prefixed by TableName and a dot. For example,
    ''' NetworkDeviceGUID becomes TableName &amp; ".NetworkDeviceGUID".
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
            Return "Relates network devices to billing data."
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
    ''' Tells the association interface that the device Guid column is the record side of the link.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName() As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            Return Fields.NetworkDeviceGUID.ToString
        End Get
    End Property

    Public ReadOnly Property AssignmentType() As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            Return Unique.DTO.Table.BilledAssignment.ItemType.Network_Device
        End Get
    End Property

    Public ReadOnly Property SchemaDefinition() As IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' Order here differs from the sibling project table, but names, not positions, are used
    ''' everywhere.
    ''' </summary>
    Public Enum Fields
        BilledAssignmentGUID
        NetworkDeviceGUID
    End Enum
End Class

End Namespace
