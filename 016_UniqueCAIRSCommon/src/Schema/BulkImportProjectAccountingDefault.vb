' Defines the schema of a table that stores default accounting values (site, customer code,
' organization, subscriber, account and billing dates) for a bulk import project. The column list
' is built on the first read of DBFields and then reused from m_DbFields, and column names come
' from the Fields enum through Fn. The constraints allow at most one defaults row per project, and
' that row is tied to its BulkImportProject by a cascading foreign key. The IClsAccountUserSchema
' members map the generic account, organization, site and subscriber column names onto this
' table's columns.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports System.ComponentModel


Namespace Schema
''' <summary>
''' Provides default values @ the bulk import project level.
''' </summary>
''' <remarks>
''' This class provides a table definition and other properties for setting default values for the bulk import project.
''' 
''' Within the framework, the following properties are required in the meta:
'''BulkImportProjectGUID
''' </remarks>
Partial Public Class BulkImportProjectAccountingDefault
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsAccountUserSchema

#Region " Table Definition "

    ''' <summary>
    ''' A new MetaSchemaProperties is built on each call, with BulkImportProject added as its only
    ''' action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim mp As New MetaSchemaProperties
        mp.ActionClass.Add("BulkImportProject")
        Return mp
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Each member's name is used as its column name through ToString in Fn, DBFieldItem and
    ''' GetFields. Renaming a member renames the column and breaks lookups by the old name.
    ''' </summary>
    Public Enum Fields
        GUID
        BulkImportProjectGUID
        CustomerCodeGUID
        SiteGUID
        AccountGUID
        OrganizationGUID
        SubscriberGUID
        Billing_Start_Date
        Billing_End_Date
    End Enum

    ''' <summary>
    ''' Replaces m_DbFields with a new collection and also returns it. Columns are added in a
    ''' different order from the enum (SiteGUID comes before CustomerCodeGUID), which is harmless
    ''' because lookups go by name.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Zero, Nothing, Nothing, 0, "Reference to the parent import project."))
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Zero, Site.GUIDRelationship("Site", False), Nothing, 0, "Determines the default site that will be the default value if no site is specified in the import."))
        ' The customer code dropdown is given the OrganizationGUID, SiteGUID and CustomerCodeGUID
        ' column names. Its relationship filter uses EqualsValues against OrganizationGUID, so
        ' changing or removing that column affects which customer codes can be picked.
        m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Zero, BillingCustomerCode.GUIDRelationship, Nothing, 0, _
                                   "The customer code related to this import project.  Will be used to fill customer code information for imported records.", _
                                    False, New CustomerCodeBilledAssignmentAssoc.CustomerCodeGUIDDropdown(Fields.OrganizationGUID.ToString, Fields.SiteGUID.ToString, Fields.CustomerCodeGUID.ToString), _
                                    True, New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.EqualsValues, New String() {Fn(Fields.OrganizationGUID)})))
        ' The organization and account dropdowns receive this instance. The subscriber dropdown is
        ' built without it.
        m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Zero, OrgData.GUIDRelationship("Organization_Name"), Nothing, 0, "The account related to this import project.  Will be used to fill account information for imported records.", False, New SetMain.DropdownOrganization(Me), False))
        m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Zero, SubscriberMain.GUIDRelationship(Nothing), Nothing, 0, "The subscriber related to this work order.", False, New SetMain.DropdownSubscriber, False))
        m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Zero, BillingAccount.GUIDRelationship(True, Nothing), Nothing, 0, "The account related to this project.", False, New SetMain.DropdownAccountNumber(Me), False))
        ' The two billing dates have no relationship or dropdown, so the omitted arguments keep
        ' their default values.
        m_DbFields.Add(New DBField(TableName, Fields.Billing_Start_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.Zero, , , , "The date that the customer code or account starts being billed for charges related to the billed assignment."))
        m_DbFields.Add(New DBField(TableName, Fields.Billing_End_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.Zero, , , , "The date that the customer code or account stops being billed for charges related to the billed assignment."))
        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The collection is built only when the cache is empty, so every later read returns
            ' the same collection object.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Private m_DbFields As Unique.Utilities.DBFieldCollection

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Because BulkImportProjectGUID is unique, a project can own at most one defaults row, and
        ' adding a second row for the same project violates the constraint.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BulkImportProjectGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules are passed as Cascade, so deleting the parent project or changing its GUID
        ' also deletes or re-keys its defaults row in the DataSet.
        BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        'Currently no indexes
    End Sub

#End Region

#Region " Specific Field Properites "

    ''' <summary>
    ''' As the default property, it lets callers write schema(Fields.SiteGUID) to get that column's
    ''' DBField from DBFields by name.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.SiteGUID) returns "SiteGUID", while Fn(Fields.SiteGUID, True) returns
    ''' TableName followed by ".SiteGUID" for use in qualified references.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim ret As String
            ret = WhichField.ToString()
            If IncludeTableInName Then
                ret = TableName & "." & ret
            End If
            Return ret
        End Get
    End Property

#End Region

#Region " Table properties "

    Public ReadOnly Property Description() As String
        Get
            Return "Provides default values for accounting fields to use during the import process."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

#Region " IClsAccountUserSchema "

    ''' <summary>
    ''' The name TableName1 is needed because TableName already implements
    ''' IClsDataDefinition.TableOrViewName. Both return the same value.
    ''' </summary>
    ReadOnly Property TableName1() As String Implements IClsAccountUserSchema.TableName
        Get
            Return TableName
        End Get
    End Property
    ''' <summary>
    ''' The interface's billing account column maps onto AccountGUID, not onto a column named after
    ''' billing.
    ''' </summary>
    Public ReadOnly Property FnBillingAccountGUID() As String Implements IClsAccountUserSchema.FnBillingAccountGUID
        Get
            Return Fn(Fields.AccountGUID)
        End Get
    End Property
    Public ReadOnly Property FnOrganizationGUID() As String Implements IClsAccountUserSchema.FnOrganizationGUID
        Get
            Return Fn(Fields.OrganizationGUID)
        End Get
    End Property
    Public ReadOnly Property FnSiteGUID() As String Implements IClsAccountUserSchema.FnSiteGUID
        Get
            Return Fn(Fields.SiteGUID)
        End Get
    End Property
    Public ReadOnly Property FnSubscriberGUID() As String Implements IClsAccountUserSchema.FnSubscriberGUID
        Get
            Return Fn(Fields.SubscriberGUID)
        End Get
    End Property

#End Region

End Class
End Namespace
