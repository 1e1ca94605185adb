Imports Unique.Utilities
Imports Unique.Utilities.Dictionary
Imports Unique.UtilityBase

Namespace Schema
Partial Public Class BillingPeriodEmail
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
#Region "Schema Definition"
#Region "IClsDatabaseSchema"
    ''' <summary>
    ''' Tags this table with the "BillingAccount" action class, the same one the other billing
    ''' tables here use.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oMetaProperties As New Meta.DBSchema.MetaSchemaProperties
        oMetaProperties.ActionClass.Add("BillingAccount")
        Return oMetaProperties
    End Function
#End Region
#End Region

#Region "Schema"
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Builds the field list and also stores it in m_DbFields. DBFields calls this only while that
    ''' cache is empty.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        'Fields
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.BillingPeriodGUID.ToString, True, GetType(Guid), p_fieldDescription:="Reference to the Billing Period the email log belongs to."))
        ' Only CustomerCodeGUID carries a field-level relationship. The billing period link exists
        ' only as the foreign key in CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, False, GetType(Guid), p_schemaRelationship:=BillingCustomerCode.GUIDRelationship, p_fieldDescription:="Reference to the Customer Code the email log belongs to."))
        m_DbFields.Add(New DBField(TableName, Fields.Log_Message.ToString, False, GetType(String), p_fieldDescription:="Email Log"))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property
    ''' <summary> Call to create add schema information to this item's schema. 
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The table must already be in dsNew under TableName. A missing name makes the Tables
        ' lookup return Nothing.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' Allows at most one log row per billing period and customer code pair. Adding a second
        ' row for the same pair breaks this constraint.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.BillingPeriodGUID), Fn(Fields.CustomerCodeGUID))
    End Sub
    ''' <summary> Call to create add a relationship to another table. 
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules are Cascade. Under ADO.NET, deleting a billing period or customer code
        ' removes its log rows, and key changes flow down to them.
        BillingPeriod.RelateToGUID(dsNew, TableName, Fn(Fields.BillingPeriodGUID), Rule.Cascade, Rule.Cascade)
        BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Rule.Cascade, Rule.Cascade)
    End Sub
    ''' <summary> Call to create add indexes to this item's schema. 
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Separate non-unique indexes cover lookups by either column alone.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BillingPeriodGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CustomerCodeGUID))
    End Sub

#End Region
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's stored PermName, not the enum name. With IncludeTableInName the result
    ''' is TableName &amp; "." &amp; PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property
    ''' <summary>
    ''' attaches a table name to another field name for use during a Database of SQL Join
    ''' </summary>
    ''' <param name="WhichField">Field Name</param>
    ''' <param name="Operator">Operator {=, &gt;, &lt;, &gt;=, &lt;=}</param>
    ''' <param name="Value">Table Name</param>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Value is appended as given after Operator. For example, Operator "=" and Value "X.GUID" give
        ' TableName.PermName=X.GUID.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    ''' <summary>
    ''' Get the database schema description for this collection
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Return "Stores the email log for Billing Period"
        End Get
    End Property

#Region "Methods to Access"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
#End Region
    Public Enum Fields
        GUID
        BillingPeriodGUID
        CustomerCodeGUID
        Log_Message
    End Enum
End Class
End Namespace
