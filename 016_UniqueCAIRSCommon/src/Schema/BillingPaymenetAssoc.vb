' Describes a table that records payment transactions, each row tying a transaction id, a date and
' a success flag to a billing account, a funding record and a billing history entry. It adds that
' table's primary unique constraint and its three foreign keys to a DataSet. Fields are built
' lazily on the first read of DBFields and cached. Fn, DBFieldItem and SQLJoin resolve names
' through that cache, and the Create methods find the table in the DataSet by TableName.
Imports Unique.Utilities

Namespace Schema
''' <summary>
''' An assoc between an invoice and the transactions that paid for the invoice
''' </summary>
Public Class BillingPaymenetAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition 'Stuff needed to create a table
    ''' <summary>
    ''' The table name repeats the class name's spelling exactly, so lookups by name must use it as
    ''' written here.
    ''' </summary>
    Public Const TblName As String = "BillingPaymenetAssoc"
#Region "ClsDataBase"

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ClassOverride As New Meta.DBSchema.MetaSchemaProperties
        ClassOverride.ActionClass.Add("BillingAccount")
        ClassOverride.ActionClass.Add("BillingAccountFunding")

        GetMetaProperties = ClassOverride
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

#Region "DBFields"

    ''' <summary>
    ''' Date is bracketed because it is a Visual Basic keyword; Fields.Date.ToString still yields
    ''' the plain name Date.
    ''' </summary>
    Enum Fields
        GUID
        TransactionID
        BillingAccountGUID
        BillingAccountFundingGUID
        BillingHistoryGUID
        [Date]
        Transaction_Successful
    End Enum

    ''' <summary>
    ''' TransactionID is a string of up to 50 characters. The three GUID links, the date and the
    ''' success flag each get the DbFieldDefault matching their type.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        With m_DbFields
            .Add(New DBField(TableName, Fields.TransactionID.ToString, True, GetType(String), 50, DbFieldDefault.String))
            .Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid), , DbFieldDefault.Guid))
            .Add(New DBField(TableName, Fields.BillingAccountFundingGUID.ToString, True, GetType(Guid), , DbFieldDefault.Guid))
            .Add(New DBField(TableName, Fields.BillingHistoryGUID.ToString, True, GetType(Guid), , DbFieldDefault.Guid))
            .Add(New DBField(TableName, Fields.Date.ToString, True, GetType(Date), , DbFieldDefault.Date))
            .Add(New DBField(TableName, Fields.Transaction_Successful.ToString, True, GetType(Boolean), , DbFieldDefault.Boolean))
        End With
        Return m_DbFields
    End Function
    Protected m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            DBFields = m_DbFields
        End Get
    End Property

#End Region

    ''' <summary>
    ''' This method constrains only the GUID column; no other column, TransactionID included, is
    ''' made unique here.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim BuildConstraintArgs As New ADOMod.BuildConstraintArgs()
        BuildConstraintArgs.Table = dsNew.Tables(TableName)
        BuildConstraintArgs.SetFieldsToIndex(Fn(Fields.GUID))
        BuildConstraintArgs.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(BuildConstraintArgs)
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' All three links pass Rule.None for both delete and update, unlike the Rule.Cascade that
        ' BillingAccountCallTypeReimbursableAssoc uses for its account link.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Rule.None, Rule.None)
        BillingAccountFunding.RelateToAccountFunding(dsNew, TableName, Fn(Fields.BillingAccountFundingGUID), Rule.None, Rule.None)
        BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Fn(Fields.BillingHistoryGUID), Rule.None, Rule.None)

    End Sub

    ''' <summary>
    ''' Adds no indexes, so the three foreign key columns get none from this class.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Reading any field name here triggers the lazy build of DBFields on first use.
            Dim RetVal As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then RetVal = TableName & "." & RetVal
            Fn = RetVal
        End Get
    End Property

    ''' <summary>
    ''' The result is the qualified field name, Operator, then Value as passed.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' For example, SQLJoin(Fields.TransactionID, " = ", "'A1'") returns BillingPaymenetAssoc,
        ' a dot, the field's PermName, then = 'A1'.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return ""
        End Get
    End Property


#End Region



End Class
End Namespace
