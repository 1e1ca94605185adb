' Defines the link table between billing accounts and sites and exposes it through the site
' association interface. GetFields registers the columns on the first read of DBFields, and Fn
' resolves enum members through that collection for the constraints and foreign keys. Each pairing
' of account and site is unique, the account link passes Rule.Cascade for both rules, and the
' table creates no indexes of its own. Its interface properties return enum member names directly
' rather than looking them up through Fn.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CAIRS.Common.Schema.Interfaces

Namespace Schema
Partial Public Class BillingAccountSiteAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema

    ''' <summary>
    ''' Serves both IClsDataDefinition and IClsSiteAssociationSchema with the same TblName.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Registered under the "BillingAccount" and "Site" action classes.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim props As New MetaSchemaProperties
        props.ActionClass.Add("BillingAccount")
        props.ActionClass.Add("Site")
        Return props
    End Function

#Region " Table and Field Definitions "

    Public Enum Fields
        GUID
        BillingAccountGUID
        SiteGUID
    End Enum

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
        ' The account relationship uses BillingAccount.GUIDRelationship(True, Nothing), the same
        ' call that BillingAccountOrgAssoc uses.
        m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid), p_schemaRelationship:=Schema.BillingAccount.GUIDRelationship(True, Nothing), p_fieldDescription:="Billing Account."))
        ' SiteGUID takes a Null default and a relationship from Site.GUIDRelationship(Nothing,
        ' False), the same call that BillingAccountAdjustment uses for its SiteGUID.
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid), , DbFieldDefault.Null,
        Site.GUIDRelationship(Nothing, False), p_fieldDescription:="Identifies the Site for the Association with the Billing Account Site."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Built on the first read and cached; Fn, and through it every constraint and foreign key,
    ''' reads from this collection.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

#End Region

#Region "Constraints"

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' GUID is made unique through the plain overload first; the pairing of account and site is
        ' then made unique in the "Billing" file group.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

        Dim objBuildArgs As BuildConstraintArgs
        objBuildArgs = New BuildConstraintArgs
        objBuildArgs.Table = dsNew.Tables(TableName)
        objBuildArgs.SetFieldsToIndex(Fn(Fields.BillingAccountGUID), Fn(Fields.SiteGUID))
        objBuildArgs.FileGroup = "Billing"
        CreateUNIQUEConstraint(objBuildArgs)
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' The account link uses Rule.Cascade for both rules, while the site link uses Rule.None
        ' for both.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Rule.Cascade, Rule.Cascade)

        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)

    End Sub

    ''' <summary>
    ''' Creates no indexes for this table.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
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

    ''' <summary>
    ''' Joins the parts with no spaces or quoting added, e.g. SQLJoin(Fields.SiteGUID, "=",
    ''' "S.GUID").
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
        Get
            ' Returns the enum member name "BillingAccountGUID" instead of Fn's PermName, so it
            ' equals Fn's result only while that PermName equals the enum name.
            Return BillingAccountSiteAssoc.Fields.BillingAccountGUID.ToString
        End Get
    End Property

    Public ReadOnly Property SiteGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
        Get
            ' Like RecordGuidFieldName, this returns the enum name "SiteGUID" rather than a Fn
            ' lookup.
            Return BillingAccountSiteAssoc.Fields.SiteGUID.ToString
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            ' Returns False, as BillingAccountOrgAssoc does.
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Establishes the Association between Billing Accounts and the Site."
        End Get
    End Property
End Class

End Namespace
