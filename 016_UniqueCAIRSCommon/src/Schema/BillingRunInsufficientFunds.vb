' Describes the table of unbilled amounts for a billing run: one Decimal per run and customer code
' pair, held against the funded program tied to that customer code. DBFields builds the fields on
' first use, and Fn resolves column names through that list. CreateTableConstraints makes the run
' and customer code pair unique. CreateForeignKeyConstraints cascades both references from
' BillingPeriodRun and BillingCustomerCode, and CreateIndexes indexes each reference on its own.
Imports Unique.Utilities
Imports Unique.Utilities.Dictionary
Imports Unique.UtilityBase
Namespace Schema
Partial Public Class BillingRunInsufficientFunds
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
    ''' The four fields are each passed True in the third position. Only CustomerCodeGUID carries a
    ''' schema relationship, taken from BillingCustomerCode.GUIDRelationship.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        'Fields
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.BillingRunGUID.ToString, True, GetType(Guid), p_fieldDescription:="Reference to the billing run the insuffienct funds belong to."))
        m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, True, GetType(Guid), p_schemaRelationship:=BillingCustomerCode.GUIDRelationship, p_fieldDescription:="Reference to the customer code the insuffienct funds belong to."))
        m_DbFields.Add(New DBField(TableName, Fields.Insufficient_Funds.ToString, True, GetType(Decimal), p_fieldDescription:="The amount that was not able to be billed to the funded program associated to the customer code."))



        Return m_DbFields
    End Function

    ''' <summary>
    ''' Built lazily on the first read and then cached in m_DbFields for this instance.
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
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' A two-column constraint, so a run can hold only one row per customer code. For example,
        ' run R with code C1 and run R with code C2 are both allowed, but a second R and C1 row is
        ' rejected.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.BillingRunGUID), Fn(Fields.CustomerCodeGUID))

    End Sub
    ''' <summary> Call to create add a relationship to another table. 
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' With Cascade rules, deleting a billing run or a customer code removes its insufficient
        ' funds rows, and key changes flow down to this table.
        BillingPeriodRun.RelateToGUID(dsNew, TableName, Fn(Fields.BillingRunGUID), Rule.Cascade, Rule.Cascade)
        BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Rule.Cascade, Rule.Cascade)

    End Sub
    ''' <summary> Call to create add indexes to this item's schema. 
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' The composite unique constraint already covers lookups by run first; these separate
        ' indexes also serve lookups by either column alone.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BillingRunGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CustomerCodeGUID))
    End Sub

#End Region
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Goes through DBFieldItem, so the first call builds the field list and looks the
            ' field up by its enum name.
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
        ' The result has the form TableName.PermName, Operator, Value, and Value is not quoted or checked.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    ''' <summary>
    ''' Get the database schema description for this collection
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            Return "Stores the insufficient funds for the funding program associated to a customer code when doing a cost transfer."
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
    ''' The enum names double as the column names passed to DBField in GetFields.
    ''' </summary>
    Public Enum Fields
        GUID
        BillingRunGUID
        CustomerCodeGUID
        Insufficient_Funds
    End Enum
End Class
End Namespace
