Imports Unique.DTO.Table
Imports Unique.Utilities
Namespace Schema
''' <summary>
''' Link table between a BilledAssignment row and the subscriber it bills. Each column has its own
''' unique constraint, so the link is one to one: a subscriber appears in at most one row, and so
''' does a billed assignment.
''' </summary>
Public Class BilledAssignmentSubscriberAssoc
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition
    Implements IClsBilledAssignmentAssociationSchema

    'This class implements the IClsBilledAssignmentAssociationSchema interface which provides a means to group all the 
    'BilledAssignment<XYZ>Assoc tables together so that they can be processed in code based on the common properties defined in the interface

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        ' Every BilledAssignment association adds BillingAccount and BilledAssignmentAccount;
        ' Subscribers is the entry specific to this table.
        Dim Properties As New Unique.Meta.DBSchema.MetaSchemaProperties
        Properties.ActionClass.Add("BillingAccount")
        Properties.ActionClass.Add("BilledAssignmentAccount")
        Properties.ActionClass.Add("Subscribers")
        Return Properties
    End Function

    'Tablename for this schema
    Public ReadOnly Property TableName As String Implements IClsBilledAssignmentAssociationSchema.TableName, Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' The enum member name is also the key DBFieldItem looks up, so renaming a Fields member
        ' changes that key.
        m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.GUIDField, Nothing, Nothing, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.GUIDField, Nothing, Nothing, Nothing, ""))
        Return m_DbFields
    End Function

    'Collection of fields for this schema
    Dim m_DbFields As DBFieldCollection
    ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' Built on first access and then reused for the life of this instance.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    'create table constraints (not FK constraints) for the tables in dsNew
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim args As New ADOMod.BuildConstraintArgs
        ' dsNew must already contain a table named TableName.
        args.Table = dsNew.Tables(TableName)
        args.ClusteringOption = ADOMod.ClusterType.NonClustered
        args.FileGroup = "Billing"
        ' Non-clustered unique constraint in the Billing file group, so a subscriber is billed
        ' through at most one assignment.
        args.SetFieldsToIndex({Fn(Fields.SubscriberGUID)})
        ADOMod.CreateUNIQUEConstraint(args)

        ' A second unique constraint, with default options, stops one billed assignment from
        ' linking to two subscribers.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.BilledAssignmentGUID)})
    End Sub

    'create FK constraints for the tables in dsNew
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.None for both rules, so changes to the BilledAssignment row are not carried into
        ' this table.
        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), Rule.None, Rule.None)
        ' Cascade for both rules, so deleting or re-keying the subscriber carries through to its
        ' link row.
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    'create indexes for the tables in dsNew
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    'get a DBField object for the passed in field in this schema
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    'fully qualified name of passed in field (Table.FieldName)
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sName As String
            ' This uses PermName, whereas BilledAssignmentGUIDFieldName and RecordGuidFieldName
            ' return the enum name.
            sName = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                sName = TableName & "." & sName
            End If
            Return sName
        End Get
    End Property

    'SQL Join clause based on the passed in info
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Value is appended as given, so it must already be SQL text. For example, Operator "=" and
        ' Value "x.Guid" give "<TableName>.<PermName>=x.Guid".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property BilledAssignmentGUIDFieldName As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
        Get
            Return Fields.BilledAssignmentGUID.ToString
        End Get
    End Property

    'Name of the field in this table that relates to the underlying record that has been billed
    Public ReadOnly Property RecordGuidFieldName As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            ' Generic billing code reads this name through the interface to find the billed
            ' subscriber.
            Return Fields.SubscriberGUID.ToString
        End Get
    End Property

    'enumerated value that describes what type of record was billed; corresponds to table enum
    Public ReadOnly Property AssignmentType As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            ' Each association class returns a different ItemType, and this value ties the table
            ' to subscriber billing.
            Return Unique.DTO.Table.BilledAssignment.ItemType.Subscriber
        End Get
    End Property

    'visible or hidden to the user
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "?"
        End Get
    End Property

    Public ReadOnly Property SchemaDefinition As Utilities.IClsDataDefinition Implements IClsBilledAssignmentAssociationSchema.SchemaDefinition
        Get
            ' The schema is its own data definition, so callers share this instance's cached
            ' DBFields.
            Return Me
        End Get
    End Property

    Enum Fields
        BilledAssignmentGUID
        SubscriberGUID
    End Enum

End Class
End Namespace
