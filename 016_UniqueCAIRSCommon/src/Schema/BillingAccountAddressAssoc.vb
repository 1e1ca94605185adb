' Defines the link table that joins billing accounts to addresses: its own GUID key plus an
' AddressGUID and a BillingAccountGUID column. Constraints come in two calls.
' CreateTableConstraints makes the key unique and also the address/account pair.
' CreateForeignKeyConstraints ties each link column to its parent through
' BillingAccount.RelateToBillingAccount and Address.RelateToAddressGuid. Columns are cached in
' m_DbFields on the first read of DBFields, and every name lookup reads that cache.
Namespace Schema
Partial Public Class BillingAccountAddressAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Registers two action classes, one for each side of the link.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Properties As New Unique.Meta.DBSchema.MetaSchemaProperties
        Properties.ActionClass.Add("BillingAccount")
        Properties.ActionClass.Add("Address")
        Return Properties
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

    ''' <summary>
    ''' The two link columns pass only table, name, the True flag and type, leaving every later
    ''' constructor argument at its default, unlike the GUID entry.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, Utilities.DbFieldDefault.None))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.AddressGUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(System.Guid)))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
        ' Adds a second unique constraint over AddressGUID plus BillingAccountGUID, so a given
        ' address can link to a given account only once. It is built through BuildConstraintArgs
        ' so the "Billing" file group can be set with it.
        Dim Args As New Utilities.ADOMod.BuildConstraintArgs
        Args.Table = dsNew.Tables(TableName)
        Args.SetFieldsToIndex(Fn(Fields.AddressGUID, False), Fn(Fields.BillingAccountGUID, False))
        Args.FileGroup = "Billing"
        Utilities.ADOMod.CreateUNIQUEConstraint(Args)
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The billing-account link passes Rule.Cascade for both delete and update. The address
        ' link passes Rule.None for both, the same values RelateToAddressGuid uses by default.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID, False), Rule.Cascade, Rule.Cascade)
        Address.RelateToAddressGuid(dsNew, TableName, Fn(Fields.AddressGUID, False), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            ' Finds the DBField by enum text; all three Fields members are registered in
            ' GetFields.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim functionReturnValue As String = Nothing
            functionReturnValue = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then functionReturnValue = TableName & "." & functionReturnValue
            Return functionReturnValue
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Value is appended verbatim after the operator. For example, SQLJoin(Fields.AddressGUID,
        ' "=", "@id") gives TableName & ".AddressGUID=@id" when PermName matches the enum text.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Link Billing Accounts to Address entries."
        End Get
    End Property
    Public Enum Fields
        GUID
        AddressGUID
        BillingAccountGUID
    End Enum
End Class
End Namespace
