' Describes the table that links a billing account and a call type to a type of service, and adds
' that table's unique constraints, foreign keys and indexes to a DataSet under construction. The
' field list is built once, on the first read of DBFields, and cached in m_DbFields. DBFieldItem,
' Fn and SQLJoin all resolve names through that cache. The three Create methods each look up their
' table in the given DataSet by TableName, so that table must already be present before any of
' them runs.
Imports Unique.Utilities

Namespace Schema
''' <summary>
''' Strictly used to override the type of service for various call types for a specific account.
''' </summary>
''' <remarks></remarks>
Public Class BillingAccountCallTypeReimbursableAssoc
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' The stored table name is BillingAccountCallTypeAssoc rather than the class name, so anything
    ''' that finds this table by name must use this constant or TableName.
    ''' </summary>
    Public Const TblName As String = "BillingAccountCallTypeAssoc"

#Region "ClsDatabaseTable"

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ClassOverride As New Meta.DBSchema.MetaSchemaProperties
        ClassOverride.ActionClass.Add("BillingAccount")

        GetMetaProperties = ClassOverride
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

#Region "DBFields"
    ''' <summary>
    ''' Each member's name serves as the field name passed to DBField in GetFields and as the key
    ''' DBFieldItem looks up, so renaming a member renames the field.
    ''' </summary>
    Enum Fields
        GUID
        BillingAccountGUID
        CallTypeGUID
        TypeOfServiceGUID
    End Enum

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        With m_DbFields
            .Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid), , DbFieldDefault.Guid, , , , _
                "The account that is associated to a call type and a reimbursable type."))

            .Add(New DBField(TableName, Fields.CallTypeGUID.ToString, True, GetType(Guid), , DbFieldDefault.Guid, UCE_CallTypes.GUIDRelationship(Nothing), _
                , , "The call type that has a different type of service for the related account."))

            ' Unlike the other three fields, this one passes False as the third DBField argument.
            ' It takes its relationship from TypeOfService.GUIDRelationship with no argument,
            ' whereas the call type field passes Nothing to its own.
            .Add(New DBField(TableName, Fields.TypeOfServiceGUID.ToString, False, GetType(Guid), , DbFieldDefault.Guid, TypeOfService.GUIDRelationship(), _
                , , "The type of service to use for this call type when this account gets billed."))

        End With
        Return m_DbFields
    End Function

    Protected m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The first read builds the collection through GetFields, and every later read returns
            ' that same cached instance.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            DBFields = m_DbFields
        End Get
    End Property

#End Region

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim argsBuildPrimaryKey As New ADOMod.BuildConstraintArgs()
        ' dsNew.Tables returns Nothing for a name it does not hold, so the table must already be
        ' in dsNew when this runs.
        argsBuildPrimaryKey.Table = dsNew.Tables(TableName)
        argsBuildPrimaryKey.SetFieldsToIndex(Fn(Fields.GUID))
        argsBuildPrimaryKey.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(argsBuildPrimaryKey)

        ' Both columns go into one constraint, so only the pair is constrained: an account may
        ' appear with many call types, and a call type with many accounts.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                    Fn(Fields.BillingAccountGUID), _
                    Fn(Fields.CallTypeGUID))

    End Sub


    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Only the account link asks for Rule.Cascade on delete and update; the type of service
        ' and call type links ask for Rule.None on both.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Rule.Cascade, Rule.Cascade)
        TypeOfService.RelateToGUID(dsNew, TableName, Fn(Fields.TypeOfServiceGUID), Rule.None, Rule.None)
        UCE_CallTypes.RelateToGUID(dsNew, TableName, Fn(Fields.CallTypeGUID), Rule.None, Rule.None)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BillingAccountGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CallTypeGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.TypeOfServiceGUID))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' For example, Fn(Fields.CallTypeGUID, True) returns BillingAccountCallTypeAssoc, a
            ' dot, then that field's PermName; without the flag only the PermName comes back.
            Dim RetVal As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then RetVal = TableName & "." & RetVal
            Fn = RetVal
        End Get
    End Property

    ''' <summary>
    ''' The result is the qualified field name, Operator, then Value appended unchanged.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description() As String
        Get
            Return "Used to override the type of service for various call types for a specific account."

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
