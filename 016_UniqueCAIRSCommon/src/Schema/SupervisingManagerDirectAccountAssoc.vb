' Defines the table that records which billing accounts each supervising manager may view, and
' exposes it through IClsAccountAssociationSchema so account-association code can read its table
' and column names. GetFields builds a three-column definition that DBFields caches, and Fn,
' DBFieldItem and SQLJoin resolve Fields members through that cache. The constraint and
' foreign-key methods add a uniqueness rule on each manager and account pair, plus links to the
' billing account and supervising manager tables, in a DataSet that already holds this table.
Imports Unique.CAIRS.Common.APIBase
Imports Unique.ContractManagement
Imports Unique.Utilities

Namespace Schema
Partial Public Class SupervisingManagerDirectAccountAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim e As New Unique.Meta.DBSchema.MetaSchemaProperties
        e.ActionClass.Add("Subscribers")
        e.ActionClass.Add("SupervisingManager")
        Return e
    End Function

    Public ReadOnly Property AccountGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema.AccountGuidFieldName
        Get
            Return Fn(Fields.AccountGUID)
        End Get
    End Property

    ''' <summary>
    ''' The record side of this association is the supervising manager, so this returns the
    ''' SupervisingManagerGUID column, not the row's own GUID column.
    ''' </summary>
    Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema.RecordGuidFieldName
        Get
            Return Fn(Fields.SupervisingManagerGUID)
        End Get
    End Property

    ''' <summary>
    ''' One property satisfies the table-name members of both interfaces, so both report TblName.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema.TableName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Stores the collection in m_DbFields as well as returning it. Columns are looked up by name,
    ''' so the order here need not match the Fields enum, which lists AccountGUID first.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.AddItem(New DBField(TableName, Fields.GUID.ToString, , GetType(Guid)))
        m_DbFields.AddItem(New DBField(TableName, Fields.SupervisingManagerGUID.ToString, , GetType(Guid), p_fieldDescription:="Reference to the Supervising Manager that an account is being related to."))
        m_DbFields.AddItem(New DBField(TableName, Fields.AccountGUID.ToString, , GetType(Guid),,,
                       BillingAccount.GUIDRelationship(True, Nothing), p_fieldDescription:="Reference to the account that this supervising manager has permission to view."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        ' A manager can be granted a given account only once, and the row GUID is also unique on
        ' its own.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SupervisingManagerGUID), Fn(Fields.AccountGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Account links pass Rule.None for both rules while manager links pass Rule.Cascade, so
        ' the two parents are related under different rules.
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID), Rule.None, Rule.None)
        SupervisingManager.RelateToGUID(dsNew, TableName, Fn(Fields.SupervisingManagerGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim Fieldname As String
            ' Column names come from the cached field's PermName, so the first call to Fn builds
            ' DBFields.
            Fieldname = DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then Fieldname = String.Concat(Me.TableName, ".", Fieldname)
            Return Fieldname
        End Get
    End Property

    '----------------------------------------------------------------------------------------
    ''' <summary>
    ''' Return a string to use in a where clause to relate this table to other tables.  Prefixes the fieldname with the tablename.
    ''' </summary>
    ''' <param name="WhichField">Which Field to use in the join.</param>
    ''' <param name="Operator">ie =, &lt;&gt;.  Always use Operator = "=" for joins.</param>
    ''' <param name="Value">The value to set the operator to, or the field to join to.</param>
    '----------------------------------------------------------------------------------------
    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' For example, SQLJoin(Fields.AccountGUID, "=", "B.GUID") returns the table-qualified
        ' AccountGUID column followed directly by "=B.GUID", with no spaces or quoting added.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "Keeps track of the accounts that supervising managers have permission to."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property


    Public Enum Fields
        AccountGUID
        SupervisingManagerGUID
        GUID
    End Enum
End Class
End Namespace
