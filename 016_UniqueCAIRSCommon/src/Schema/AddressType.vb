' Describes the lookup table of address kinds that Address's Address_Type column points to, made
' of a GUID key and the type text. DBFields builds the two columns once and caches them in
' m_DbFields, and DBFieldItem, Fn and SQLJoin all resolve names through that cache.
' GUIDRelationship is the link Address.GetFields uses to tie its Address_Type column to this
' table.
Imports System.ComponentModel

Namespace Schema
Partial Public Class AddressType
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Properties As New Unique.Meta.DBSchema.MetaSchemaProperties
        Properties.ActionClass.Add("Address")
        Return Properties
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the collection and stores it in m_DbFields. Unlike Address, every Fields member
    ''' here gets an entry, so every lookup through DBFieldItem resolves.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.None))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Address_Type.ToString, True, GetType(System.String), 30, , , , , "Description of address type."))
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
        ' Both GUID and the Address_Type text are unique, so two rows cannot carry the same type
        ' description. Each call needs dsNew to already hold the TableName table.
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Address_Type, False))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' Searches DBFields by the enum member's text; for example, Fields.Address_Type looks up
    ''' "Address_Type".
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim functionReturnValue As String = Nothing
            functionReturnValue = DBFieldItem(WhichField).PermName
            ' With IncludeTableInName True the PermName becomes "TableName.PermName"; otherwise it
            ' is returned bare.
            If IncludeTableInName Then functionReturnValue = TableName & "." & functionReturnValue
            Return functionReturnValue
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' Friend and parameterless, unlike Address.GUIDRelationship. It is keyed on GUID with
    ''' Address_Type as the only further column name.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
        Dim other As New AddressType
        Dim Results As New Utilities.DBField.SchemaRelationship(other, AddressType.Fields.GUID.ToString, AddressType.Fields.Address_Type.ToString)
        Return Results
    End Function

    ''' <summary>
    ''' Returns False, while Address and BillingAccountAddressAssoc return True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Type descriptions for multiple address records."
        End Get
    End Property

    Public Enum Fields
        GUID
        Address_Type
    End Enum
End Class
End Namespace
