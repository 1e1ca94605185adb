' Defines the database schema for a table that links customer codes to organizations. The Fields
' enum names the columns. Fn and DBFieldItem turn those enum members into the column-name strings
' that the constraint, foreign-key and index methods pass to ADOMod and the related schema
' classes. DBFields builds the field collection on first use and caches it in m_DbFields.
Imports System.Data
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class CustomerCodeOrganizationAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition


#Region " Public Enums "

    ''' <summary>
    ''' Member names become column names through ToString, so renaming a member renames the column
    ''' everywhere Fn or DBFieldItem is used.
    ''' </summary>
    Public Enum Fields
        GUID
        CustomerCodeGUID
        OrganizationGUID
    End Enum

    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim sp As New DBSchema.MetaSchemaProperties
        sp.ActionClass.Add("BillingAccount")
        sp.ActionClass.Add("BillingCustomerCode")
        Return sp
    End Function

#End Region

#Region " Public Properties "

    'Description of table in database
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return CustomerCodeOrganizationAssoc.TblName
        End Get
    End Property
    'Fields in this table and other information about them.
    Private Function GetFields() As DBFieldCollection
        ' Fills m_DbFields and returns that same collection instance to the caller.
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
        ' OrganizationGUID is added before CustomerCodeGUID, so the collection order differs from
        ' the enum order.
        m_DbFields.Add(New DBField(Me.TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , DbFieldDefault.Null, OrgData.GUIDRelationship(Nothing), , , "Identifies the Organization."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.CustomerCodeGUID.ToString, True, GetType(Guid), , DbFieldDefault.Null, BillingCustomerCode.GUIDRelationship(), , , "Relates to the customer code"))

        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The collection is built on first access and reused after that.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property


#End Region

#Region " Create constraints and indexes "
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' The GUID column must be unique per row.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID)})

        'Unique constraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.CustomerCodeGUID), Fn(Fields.OrganizationGUID)})
    End Sub


    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade is passed for the customer code relation and None for the organization relation,
        ' so only the customer code side is set up to carry changes into these rows.
        BillingCustomerCode.RelateToGUID(dsNew, Me.TableName, Fn(Fields.CustomerCodeGUID), Rule.Cascade, Rule.Cascade)
        OrgData.RelateToOrganizationGUID(dsNew, Me.TableName, Fn(Fields.OrganizationGUID), Rule.None, Rule.None)

    End Sub


    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Lookups by organization get their own index.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.OrganizationGUID)})
    End Sub

#End Region


#Region " Public Methods "

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks up the field by the enum member's name.
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    'Handy function to reference a field and avoid hard coding the field name in string format
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            ' For example, Fn(Fields.GUID, True) returns TblName followed by ".GUID".
            Dim strField As String = WhichField.ToString

            'for joins/etc we may want to include the table name 
            If IncludeTableInName Then strField = Me.TableName & "." & strField

            Return strField
        End Get
    End Property

#End Region
#Region " Constants "

    Public ReadOnly Property Description As String
        Get
            Return "Relates customer codes to organizations."
        End Get
    End Property
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

End Class
End Namespace
