' Describes an association table that has its own GUID plus a SubscriberMainGUID and a
' CustomerCodeGUID, each linked by foreign key to another schema class. The field list is built
' lazily into m_DbFields and read back by enum name through DBFieldItem and Fn.
' CreateTableConstraints puts separate unique constraints on GUID and on SubscriberMainGUID.
' CreateForeignKeyConstraints then ties the two link columns to SubscriberMain and
' BillingCustomerCode, so those tables must be in the DataSet too.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField.SchemaRelationshipFilter

Namespace Schema
Public Class SubscriberMainCustomerCodeAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' Returns a new MetaSchemaProperties each time, with "Subscribers" in its ActionClass.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProp As New Meta.DBSchema.MetaSchemaProperties
        oProp.ActionClass.Add("Subscribers")
        Return oProp
    End Function

    Public Shared ReadOnly Property TblName As String
        Get
            Return "SubscriberMainCustomerCodeAssoc"
        End Get
    End Property

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Enum Fields
        GUID
        SubscriberMainGUID
        CustomerCodeGUID

    End Enum

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.SubscriberMainGUID.ToString, True, GetType(Guid), , DbFieldDefault.Empty))
        m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, True, GetType(Guid), , DbFieldDefault.Empty))

        Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built on first read and cached for the lifetime of the instance.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' This call is separate from the GUID call, so SubscriberMainGUID is constrained on its
        ' own rather than together with CustomerCodeGUID. For example, two rows with the same
        ' SubscriberMainGUID and different CustomerCodeGUIDs would conflict.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SubscriberMainGUID))

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The SubscriberMain link passes Rule.Cascade and Rule.None, while the customer code link
        ' calls the fully qualified BillingCustomerCode.RelateToGUID with Rule.None twice.
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberMainGUID), Data.Rule.Cascade, Data.Rule.None)
        Unique.CAIRS.Common.Schema.BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Data.Rule.None, Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Fields.CustomerCodeGUID with IncludeTableInName True yields
            ' "SubscriberMainCustomerCodeAssoc." followed by its PermName.
            Dim strName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strName = TableName & "." & strName
            End If
            Return strName
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "This table is used to create an association between Subscribers and Customer Codes that is purely for read information."
        End Get
    End Property

End Class
End Namespace
