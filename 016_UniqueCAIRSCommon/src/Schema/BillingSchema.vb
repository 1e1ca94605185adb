' Defines the database schema for two billing tables: one holding the organisation's billing
' contact, address and notice settings, and one recording certified bills per subscriber. Each
' class builds its field collection lazily on first access to DBFields and then resolves every
' field through that cached collection. Fn and SQLJoin map an enum member to its stored column
' name, which the constraint and foreign-key builders use. Both tables get a unique constraint on
' GUID in the "Billing" file group. Only the certified-bills table links outward to the subscriber
' table, and it also offers a helper so other tables can point at it.
Imports System.Data.SqlTypes

Imports Unique.CUtil
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField
Imports Unique.Cairs
Imports Unique.Meta
Imports Unique.Meta.DBSchema


Namespace Schema


Partial Public Class BillingGlobalInfo
    Implements IClsDataDefinition
    Implements IClsDatabaseSchema

#Region " Database Schema "

    ''' <summary>
    ''' Tags the schema with the "BillingAccount" action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Props As New MetaSchemaProperties
        Props.ActionClass.Add("BillingAccount")

        GetMetaProperties = Props
    End Function

    ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Replaces m_DbFields with a new collection on every call, so callers should go through
    ''' DBFields to reuse the cached instance. Columns are keyed by the enum member's text, such as
    ''' "Zip_Postal", which is the key DBFieldItem looks up later.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, required:=True, _
            p_dataType:=GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.Contact.ToString, required:=True, _
            p_dataType:=GetType(String), p_maxLength:=50, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        m_DbFields.Add(New DBField(TableName, Fields.Street.ToString, required:=True, _
            p_dataType:=GetType(String), p_maxLength:=50, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        m_DbFields.Add(New DBField(TableName, Fields.City.ToString, required:=True, _
            p_dataType:=GetType(String), p_maxLength:=50, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        ' From here down the columns are optional; only GUID, Contact, Street and City are
        ' required.
        m_DbFields.Add(New DBField(TableName, Fields.State_Province.ToString, required:=False, _
            p_dataType:=GetType(String), p_maxLength:=50, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        m_DbFields.Add(New DBField(TableName, Fields.Zip_Postal.ToString, required:=False, _
            p_dataType:=GetType(String), p_maxLength:=20, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        m_DbFields.Add(New DBField(TableName, Fields.Country_Region.ToString, required:=False, _
            p_dataType:=GetType(String), p_maxLength:=50, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        m_DbFields.Add(New DBField(TableName, Fields.Contact_Number.ToString, required:=False, _
            p_dataType:=GetType(String), p_maxLength:=50, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        m_DbFields.Add(New DBField(TableName, Fields.Web_Site.ToString, required:=False, _
            p_dataType:=GetType(String), p_maxLength:=50, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        m_DbFields.Add(New DBField(TableName, Fields.Bill_Icon.ToString, required:=False, _
            p_dataType:=GetType(System.Data.SqlTypes.SqlBinary), p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        m_DbFields.Add(New DBField(TableName, Fields.Bill_Notice_Title.ToString, required:=False, _
            p_dataType:=GetType(String), p_maxLength:=50, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        m_DbFields.Add(New DBField(TableName, Fields.Certify_Notice_Text.ToString, required:=False, _
            p_dataType:=GetType(String), p_maxLength:=2000, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        ' Has no length limit and no default value, unlike the string columns above.
        m_DbFields.Add(New DBField(TableName, Fields.Fiscal_Year_End_Date.ToString, required:=False, _
            p_dataType:=GetType(System.DateTime)))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the collection only on first access and returns the same instance after that.
    ''' </summary>
    ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Looks up the target table in dsNew by this class's table name, so that table must already be
    ''' in the DataSet. It then requests a unique constraint on the GUID column only, placed in the
    ''' "Billing" file group.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) _
        Implements IClsDatabaseSchema.CreateTableConstraints

        Dim constrArgs As New BuildConstraintArgs
        constrArgs.Table = dsNew.Tables(TableName)
        constrArgs.SetFieldsToIndex(New String() {Fn(Fields.GUID)})
        constrArgs.FileGroup = "Billing"
        CreateUNIQUEConstraint(constrArgs)
    End Sub

    ''' <summary>
    ''' Left empty because this table has no outgoing foreign keys.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) _
        Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    ''' <summary>
    ''' Left empty because no extra indexes are defined beyond the GUID unique constraint.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) _
        Implements IClsDatabaseSchema.CreateIndexes

    End Sub


    ''' <summary>
    ''' Default property, so schema(Fields.City) returns the DBField stored under the key "City".
    ''' </summary>
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Return permanent fieldName for the input field.
    ''' </summary>
    Public Shadows ReadOnly Property Fn(ByVal WhichField As Fields, _
                               Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Uses the field's PermName rather than the enum text, so the stored column name can
            ' differ from the enum member.
            Dim strTmp As String
            strTmp = Me.DBFieldItem(WhichField).PermName
            ' For example, Fn(Fields.City, True) gives the table name, a dot, then City's
            ' PermName. This is the qualified form that SQLJoin relies on.
            If IncludeTableInName = True Then strTmp = TableName & "." & strTmp
            Return strTmp
        End Get
    End Property


    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Builds the qualified field name, the given operator, then Value exactly as passed. Any
        ' quoting or formatting of Value is up to the caller.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

    ''' <summary>
    ''' Always True for this schema.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Always an empty string.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Each member's text is the key under which GetFields registers its column.
    ''' </summary>
    Public Enum Fields
        GUID
        Contact
        Street
        City
        State_Province
        Zip_Postal
        Country_Region
        Contact_Number
        Web_Site
        Bill_Icon
        Bill_Notice_Title
        Certify_Notice_Text
        Fiscal_Year_End_Date
        CertifyBillsText
    End Enum
End Class

Partial Public Class BillingCertifiedBills
    Implements IClsDataDefinition
    Implements IClsDatabaseSchema

#Region " Database Schema "

    ''' <summary>
    ''' Tags the schema with "BillingAccount" and also with this table's own name.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Props As New MetaSchemaProperties
        Props.ActionClass.Add("BillingAccount")
        Props.ActionClass.Add(TblName)

        GetMetaProperties = Props
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Like the other GetFields, this rebuilds m_DbFields on each call, so DBFields is the cached
    ''' entry point.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, required:=True, _
            p_dataType:=GetType(System.Guid)))
        ' Carries a schema relationship to the subscriber table's GUID. This matches the foreign
        ' key that CreateForeignKeyConstraints adds.
        m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, required:=True, _
            p_dataType:=GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.EmptyString, p_schemaRelationship:=SubscriberMain.GUIDRelationship(Nothing)))
        m_DbFields.Add(New DBField(TableName, Fields.Certified_Date.ToString, required:=True, _
            p_dataType:=GetType(System.DateTime), p_maxLength:=0, p_fieldDefaultValue:=DbFieldDefault.EmptyString))
        m_DbFields.Add(New DBField(TableName, Fields.Certification_Notes.ToString, required:=False, _
            p_dataType:=GetType(String), p_maxLength:=2000, p_fieldDefaultValue:=DbFieldDefault.EmptyString))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Lazy cache, the same as in BillingGlobalInfo.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Adds a unique constraint on GUID in the "Billing" file group. This only works if dsNew
    ''' already contains a table with this name.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim constrArgs As New BuildConstraintArgs
        constrArgs.Table = dsNew.Tables(TableName)
        constrArgs.SetFieldsToIndex(New String() {Fn(Fields.GUID)})
        constrArgs.FileGroup = "Billing"
        CreateUNIQUEConstraint(constrArgs)
    End Sub

    ''' <summary>
    ''' Links SubscriberGUID to the subscriber table's GUID, passing Rule.None for both rules it
    ''' takes.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub


    ''' <summary>
    ''' Looks up the field by the enum member's text, as registered in GetFields.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Return permanent fieldName for the input field.
    ''' </summary>
    Public Shadows ReadOnly Property Fn(ByVal WhichField As Fields, _
                               Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strTmp As String
            ' Like BillingGlobalInfo.Fn, this returns PermName, qualified with the table name when
            ' requested.
            strTmp = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then strTmp = TableName & "." & strTmp
            Return strTmp
        End Get
    End Property

    ''' <summary>
    ''' Joins the qualified column name, the operator and Value with nothing added. For example,
    ''' SQLJoin(Fields.CertifyID…) needs a matching field key, while Fields.Certified_Date with "
    ''' &gt; " and "'x'" gives the qualified name followed by " &gt; 'x'".
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function


    ''' <summary>
    ''' Lets another table point a column at this table's GUID, using the delete and update rules
    ''' the caller chooses.
    ''' </summary>
    Friend Shared Sub RelateToCertifyGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
        ByVal p_CertifyGUIDFieldToRelate As String, _
        ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)

        ' A throwaway instance is created only to read this table's name and the GUID column name.
        Dim objTmp As New BillingCertifiedBills
        ' The argument order is: source DataSet, referencing table, this table, referencing
        ' column, then this table's GUID column.
        CreateForeignKey(p_dsNew, p_TableToRelate, objTmp.TableName, p_CertifyGUIDFieldToRelate, objTmp.Fn(Fields.GUID), _
            DeleteRule, "", UpdateRule)
    End Sub


#End Region


    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' Each member's text is used as the lookup key for its column in GetFields.
    ''' </summary>
    Public Enum Fields
        GUID
        SubscriberGUID
        Certified_Date
        Certification_Notes
        CertifyID
    End Enum
End Class


End Namespace
