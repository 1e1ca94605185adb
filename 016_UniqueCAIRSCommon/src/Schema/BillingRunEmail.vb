' Describes the email log table for a billing run: a GUID key, a run reference, a customer code
' reference, an activity date and the message text. DBFields builds the fields on first use. Fn
' reads column names through DBFieldItem, so any Fn call also builds the fields. The Create*
' methods then add a unique GUID, cascading foreign keys to BillingPeriodRun and
' BillingCustomerCode, and non-unique indexes on both references.
Imports Unique.Utilities
Imports Unique.Utilities.Dictionary
Imports Unique.UtilityBase

Namespace Schema
Partial Public Class BillingRunEmail
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
#Region "Schema Definition"
#Region "IClsDatabaseSchema"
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
    ''' Only CustomerCodeGUID carries a schema relationship object here. BillingRunGUID is linked to
    ''' its parent only through the foreign key created in CreateForeignKeyConstraints.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        'Fields
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.BillingRunGUID.ToString, True, GetType(Guid), p_fieldDescription:="Reference to the Billing Run the email log belongs to."))
        m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, True, GetType(Guid), p_schemaRelationship:=BillingCustomerCode.GUIDRelationship, p_fieldDescription:="Reference to the Customer Code the email log belongs to."))
        m_DbFields.Add(New DBField(TableName, Fields.Activity_Date.ToString, False, GetType(Date), p_fieldDescription:="Activity Date"))
        m_DbFields.Add(New DBField(TableName, Fields.Log_Message.ToString, False, GetType(String), p_fieldDescription:="Email Log"))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' The first read builds the collection through GetFields, and later reads return the same
    ''' instance.
    ''' </summary>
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
        ' Only GUID is unique, so any number of log rows may share the same run and customer code.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub
    ''' <summary> Call to create add a relationship to another table. 
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade on both rules means that deleting a run deletes its log rows, and changing a
        ' run's GUID rewrites BillingRunGUID here; the customer code key below behaves the same
        ' way.
        BillingPeriodRun.RelateToGUID(dsNew, TableName, Fn(Fields.BillingRunGUID), Rule.Cascade, Rule.Cascade)
        BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Rule.Cascade, Rule.Cascade)

    End Sub
    ''' <summary> Call to create add indexes to this item's schema. 
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Both reference columns get non-unique indexes, because several rows can hold the same
        ' value.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BillingRunGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CustomerCodeGUID))
    End Sub

#End Region
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName from DBFields, not the enum name, so this depends on the field
    ''' list. For example, with IncludeTableInName set it gives TableName &amp; "." &amp; PermName.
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
        ' Produces TableName.PermName<Operator>Value, with Value inserted exactly as passed.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    ''' <summary>
    ''' Get the database schema description for this collection
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Return "Stores the email log for Billing Run"
        End Get
    End Property

#Region "Methods to Access"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
#End Region
    ''' <summary>
    ''' The member names are the column names used by GetFields and by DBFieldItem lookups, so they
    ''' must stay in step.
    ''' </summary>
    Public Enum Fields
        GUID
        BillingRunGUID
        CustomerCodeGUID
        Activity_Date
        Log_Message
    End Enum
End Class
End Namespace
