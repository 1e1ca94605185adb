' Defines the link table between billing accounts and organizations and exposes it through two
' association interfaces, one seen from the organization side and one from the account side.
' GetFields registers the columns on the first read of DBFields, and Fn turns enum members into
' column names for the constraints, foreign keys, index and interface properties. Because each
' interface property returns a Fn result, it follows the PermName of the registered field. Each
' pairing of account and organization is unique, and the clustered index is keyed on
' OrganizationGUID.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CAIRS.Common.Schema.Interfaces

Namespace Schema
Partial Public Class BillingAccountOrgAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition, Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema, Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema

    ''' <summary>
    ''' This single property implements TableName for IClsDataDefinition and for both association
    ''' interfaces, so all three return TblName.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.TableName, Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema.TableName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Registered under both the "BillingAccount" and "Organization" action classes.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim props As New MetaSchemaProperties
        props.ActionClass.Add("BillingAccount")
        props.ActionClass.Add("Organization")
        Return props
    End Function

#Region " Table and Field Definitions "

    Public Enum Fields
        GUID
        BillingAccountGUID
        OrganizationGUID
    End Enum

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
        ' The account relationship comes from BillingAccount.GUIDRelationship(True, Nothing); what
        ' those arguments select is decided by BillingAccount.
        m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid), p_schemaRelationship:=Schema.BillingAccount.GUIDRelationship(True, Nothing)))
        ' OrganizationGUID takes DbFieldDefault.Null and is tied to OrgData through
        ' OrgData.GUIDRelationship(Nothing).
        m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, True, GetType(Guid), , DbFieldDefault.Null,
        OrgData.GUIDRelationship(Nothing), p_fieldDescription:="Identifies the Organization."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built once on the first read, and reused afterwards by Fn and by every interface
            ' property.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

#End Region

#Region "Constraints"

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' GUID is made unique first, through the plain overload, which names no file group.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

        Dim objBuildArgs As BuildConstraintArgs
        objBuildArgs = New BuildConstraintArgs
        objBuildArgs.Table = dsNew.Tables(TableName)
        ' The composite constraint lets each account be linked to a given organization only once,
        ' and it is placed in the "Billing" file group.
        objBuildArgs.SetFieldsToIndex(Fn(Fields.BillingAccountGUID), Fn(Fields.OrganizationGUID))
        objBuildArgs.FileGroup = "Billing"
        CreateUNIQUEConstraint(objBuildArgs)
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The account link uses Rule.Cascade for both rules, while the organization link uses
        ' Rule.None for both.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Rule.Cascade, Rule.Cascade)

        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), Rule.None, Rule.None)

    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Builds a single clustered, non-unique index keyed on OrganizationGUID, with
        ' BillingAccountGUID as an additional included column, in the "Billing" file group.
        Dim objBuildArgs As New BuildIndexArgs
        objBuildArgs.Table = dsNew.Tables(TableName)
        objBuildArgs.SetFieldsToIndex(Fn(Fields.OrganizationGUID))
        objBuildArgs.SetAdditionalIncludeFieldsInIndex(Fn(Fields.BillingAccountGUID))
        objBuildArgs.FileGroup = "Billing"
        objBuildArgs.ClusterOption = ClusterType.UseClusteredOption
        CreateIndexNonUnique(objBuildArgs)
    End Sub

#End Region

#Region " Helper Methods "

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName, prefixed by TableName and a dot when IncludeTableInName is
    ''' True.
    ''' </summary>
    Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strFn As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strFn = TableName & "." & strFn
            End If
            Return strFn
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

    ''' <summary>
    ''' Returns False here, as in BillingAccountSiteAssoc, whereas the other two billing tables
    ''' return True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Gives the organization-side column for IClsOrganizationAssociationSchema, resolved through
    ''' Fn.
    ''' </summary>
    Public ReadOnly Property OrganizationGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.OrganizationGuidFieldName
        Get
            Return Fn(Fields.OrganizationGUID)
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Establishes the Association between Billing Accounts and Organizations."
        End Get
    End Property

    ''' <summary>
    ''' Gives the account-side column for IClsAccountAssociationSchema; that interface's
    ''' RecordGuidFieldName returns the organization column instead.
    ''' </summary>
    Public ReadOnly Property AccountGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema.AccountGuidFieldName
        Get
            Return Fn(Fields.BillingAccountGUID)
        End Get
    End Property

    ''' <summary>
    ''' Through the organization interface the record field is the other side of the link, the
    ''' account.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsOrganizationAssociationSchema.RecordGuidFieldName
        Get
            ' Resolved through Fn, so it is the PermName and not the bare enum name.
            Return Fn(Fields.BillingAccountGUID)
        End Get
    End Property

    ''' <summary>
    ''' Through the account interface the record field is the organization.
    ''' </summary>
    Private ReadOnly Property AccountRecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema.RecordGuidFieldName
        Get
            ' Because this member is Private, it can be reached only through an
            ' IClsAccountAssociationSchema reference, never by its own name from outside the
            ' class.
            Return Fn(Fields.OrganizationGUID)
        End Get
    End Property
End Class
End Namespace
