Imports Unique.DTO.Table
Imports Unique.Utilities
Namespace Schema
''' <summary>
''' Link table between a BilledAssignment row and the billing account it bills. Two separate unique
''' constraints make the link one to one: a billing account appears in at most one row, and so does
''' a billed assignment.
''' </summary>
Public Class BilledAssignmentBACAssoc
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition
    Implements IClsBilledAssignmentAssociationSchema

    'This class implements the IClsBilledAssignmentAssociationSchema interface which provides a means to group all the 
    'BilledAssignment<XYZ>Assoc tables together so that they can be processed in code based on the common properties defined in the interface

#Region "IClsDatabaseSchema Implementation"

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        ' Only the two ActionClass entries common to every BilledAssignment association; this
        ' table adds no entry of its own.
        Dim Properties As New Unique.Meta.DBSchema.MetaSchemaProperties
        Properties.ActionClass.Add("BillingAccount")
        Properties.ActionClass.Add("BilledAssignmentAccount")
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
        m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.GUIDField, Nothing, Nothing, Nothing, ""))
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
        args.ClusteringOption = ADOMod.ClusterType.None
        args.FileGroup = "Billing"
        ' Non-clustered unique constraint in the Billing file group, so a billing account is
        ' billed through at most one assignment.
        args.SetFieldsToIndex({Fn(Fields.BillingAccountGUID)})
        ADOMod.CreateUNIQUEConstraint(args)

        ' A second unique constraint, with default options, stops one billed assignment from
        ' linking to two billing accounts.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.BilledAssignmentGUID)})
    End Sub

    'create FK constraints for the tables in dsNew
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.None for both rules, so changes to the BilledAssignment row are not carried into
        ' this table.
        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), Rule.None, Rule.None)
        ' Cascade for both rules, so deleting or re-keying the billing account carries through to
        ' its link row.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Rule.Cascade, Rule.Cascade)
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

#End Region

#Region "IClsBilledAssignmentAssociationSchema Implementation"

    Public ReadOnly Property BilledAssignmentGUIDFieldName As String Implements IClsBilledAssignmentAssociationSchema.BilledAssignmentGUIDFieldName
        Get
            Return Fields.BilledAssignmentGUID.ToString
        End Get
    End Property

    'Name of the field in this table that relates to the underlying record that has been billed
    Public ReadOnly Property RecordGuidFieldName As String Implements IClsBilledAssignmentAssociationSchema.RecordGuidFieldName
        Get
            ' Generic billing code reads this name through the interface to find the billed
            ' billing account.
            Return Fields.BillingAccountGUID.ToString
        End Get
    End Property

    'enumerated value that describes what type of record was billed; corresponds to table enum
    Public ReadOnly Property AssignmentType As Unique.DTO.Table.BilledAssignment.ItemType Implements IClsBilledAssignmentAssociationSchema.AssignmentType
        Get
            ' Each association class returns a different ItemType, and this value ties the table
            ' to billing-account billing.
            Return Unique.DTO.Table.BilledAssignment.ItemType.Billing_Account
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

#End Region

    Enum Fields
        BilledAssignmentGUID
        BillingAccountGUID
    End Enum
End Class
End Namespace
