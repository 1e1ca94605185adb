' Describes the table that ties a TCO record to one organization and one billing account.
' GetFields builds a four-column definition (record GUID, TCOGUID, OrgGUID and BACGUID), DBFields
' caches it, and DBFieldItem and Fn resolve Fields members to fields and column names through that
' cache. The constraint methods take a DataSet that already holds this table and add unique and
' foreign-key constraints to it using those column names. The IClsControlNumberBillingSchema
' properties return the same four fields and names, so callers holding only the interface reach
' the same definitions.
Imports System.Data
Imports System.Runtime.CompilerServices
Imports Unique.CAIRS.Common.APIBase
Imports Unique.Utilities

Namespace Schema
Partial Public Class ControlNumberBillingAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsControlNumberBillingSchema

    ''' <summary>
    ''' A new object is built on every call, so a caller that changes the returned ActionClass list
    ''' does not affect later calls.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim e As New Unique.Meta.DBSchema.MetaSchemaProperties
        e.ActionClass.Add("Subscribers")
        e.ActionClass.Add("Organization")
        e.ActionClass.Add("BillingAccount")
        Return e
    End Function

    '----------------------------------------------------------------------------------------
    ''' <summary>The name of the table in the database.</summary>
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Stores the new collection in m_DbFields as well as returning it. Each of the three link
    ''' columns carries a relationship object from its parent schema (TCOMain, OrgData or
    ''' BillingAccount), built with the arguments shown.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, , GetType(Guid)))

        m_DbFields.Add(New DBField(TableName, Fields.TCOGUID.ToString, False, GetType(Guid), , , TCOMain.GUIDRelationship("TCO")))
        m_DbFields.Add(New DBField(TableName, Fields.OrgGUID.ToString, , GetType(Guid), , , OrgData.GUIDRelationship(Nothing)))
        m_DbFields.Add(New DBField(TableName, Fields.BACGUID.ToString, , GetType(Guid), , , BillingAccount.GUIDRelationship(True, Nothing)))


        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Lazy build: the first access calls GetFields, and every later access returns that
            ' same collection. DBFieldItem, Fn and the interface properties below all pass through
            ' here, so any of them can trigger the build.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' dsNew must already contain a table named TableName that has these columns. The unique
    ''' constraint on TCOGUID lets a TCO appear in at most one row, so each TCO resolves to a single
    ''' organization and billing account pair.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.TCOGUID)})

    End Sub

    ''' <summary>
    ''' Each foreign key links a column here to the parent's GUID column, with Rule.None passed for
    ''' both rule arguments. The OrgData parent is named by the literal "OrgData" rather than a
    ''' TblName property, so that string must match the table's name in dsNew.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ADOMod.CreateForeignKey(dsNew, TableName, TCOMain.TblName, Fields.TCOGUID.ToString, TCOMain.Fields.GUID.ToString, Rule.None, "", Rule.None)
        ADOMod.CreateForeignKey(dsNew, TableName, "OrgData", Fields.OrgGUID.ToString, OrgData.Fields.GUID.ToString, Rule.None, "", Rule.None)
        ADOMod.CreateForeignKey(dsNew, TableName, BillingAccount.TblName, Fields.BACGUID.ToString, BillingAccount.Fields.GUID.ToString, Rule.None, "", Rule.None)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Returns the stored PermName of the field rather than the enum name, so the lookup goes
    ''' through DBFieldItem and the cached collection. With IncludeTableInName True, the result is
    ''' TableName, a dot, and then that name, which gives a qualified column reference.
    ''' </summary>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim Fieldname As String
            Fieldname = DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then Fieldname = String.Concat(Me.TableName, ".", Fieldname)
            Return Fieldname
        End Get
    End Property

    '----------------------------------------------------------------------------------------
    ''' <summary>
    ''' Return a string to use in a where clause to relate this table to other tables.  Prefixes the fieldname with the tablename.
    ''' </summary>
    ''' <param name="Operator">ie =, &lt;&gt;.  Always use Operator = "=" for joins.</param>
    ''' <param name="Value">The value to set the operator to, or the field to join to.</param>
    '----------------------------------------------------------------------------------------
    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' No spaces or quotes are added. For example, SQLJoin(Fields.TCOGUID, "=", "X.GUID")
        ' yields the qualified TCOGUID column, then "=", then "X.GUID", all as one string.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function
    
    Public ReadOnly Property Description As String
        Get
            Return "Association table for associating a TCO to an organization and Billing account for Toll Tickets so that the correct organization / billing account will get billed."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property BACGUIDField As DBField Implements IClsControlNumberBillingSchema.BACGUIDField
        Get
            Return Me.DBFieldItem(Fields.BACGUID)
        End Get
    End Property

    Public ReadOnly Property BACGUIDFieldName As String Implements IClsControlNumberBillingSchema.BACGUIDFieldName
        Get
            Return Fn(Fields.BACGUID)
        End Get
    End Property

    Public ReadOnly Property OrgGuidField As DBField Implements IClsControlNumberBillingSchema.OrgGuidField
        Get
            Return Me.DBFieldItem(Fields.OrgGUID)
        End Get
    End Property

    Public ReadOnly Property OrgGuidFieldName As String Implements IClsControlNumberBillingSchema.OrgGuidFieldName
        Get
            Return Fn(Fields.OrgGUID)
        End Get
    End Property

    Public ReadOnly Property RecordGuidField As DBField Implements IClsControlNumberBillingSchema.RecordGuidField
        Get
            Return Me.DBFieldItem(Fields.GUID)
        End Get
    End Property

    Public ReadOnly Property RecordGuidFieldName As String Implements IClsControlNumberBillingSchema.RecordGuidFieldName
        Get
            Return Fn(Fields.GUID)
        End Get
    End Property

    ''' <summary>
    ''' Private implementation of the interface's TableName member; it returns the same TblName
    ''' value as the public TableName property.
    ''' </summary>
    Private ReadOnly Property IClsControlNumberBillingSchema_TableName As String Implements IClsControlNumberBillingSchema.TableName
        Get
            Return TblName
        End Get
    End Property

    Public ReadOnly Property TCOGuidField As DBField Implements IClsControlNumberBillingSchema.TCOGuidField
        Get
            Return Me.DBFieldItem(Fields.TCOGUID)
        End Get
    End Property

    Public ReadOnly Property TCOGuidFieldName As String Implements IClsControlNumberBillingSchema.TCOGuidFieldName
        Get
            Return Fn(Fields.TCOGUID)
        End Get
    End Property
    ''' <summary>
    ''' GetFields adds only the first four members, so the others have no column in this table's
    ''' definition.
    ''' </summary>
    Public Enum Fields
        GUID
        TCOGUID
        OrgGUID
        BACGUID
        CtrlNumAssocGUID
        ControlNumberGUID
        BillingOrganization
        AccountNumber
        BillingOrganizationGuid
    End Enum
End Class
End Namespace
