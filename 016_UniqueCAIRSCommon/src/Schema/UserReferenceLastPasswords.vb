' Defines a per-user password-history table with four columns: a user link, a change date, a
' password value and its salt. DBFields builds the column list lazily through GetFields, and Fn
' and DBFieldItem map the Fields enum onto those column names. The create methods work on a
' DataSet that already holds the table. They add a unique constraint over the user and change
' date, a cascading relation to UserReference by GUID, and no indexes.
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.Meta.DBSchema

Namespace Schema

''' <summary>
''' Keeps track of the last passwords used for each user.
''' </summary>
Public Class UserReferenceLastPasswords
    Inherits BaseSecurityTable
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim MProps As New Unique.Meta.DBSchema.MetaSchemaProperties
        MProps.ActionClass.Add("Users")
        Return MProps
    End Function

#Region "Properties"
    ''' <summary>
    ''' Retrieves the table name for this class
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        ' Unlike the other three columns, the user link column is given no description argument.
        m_DbFields.Add(New DBField(TableName, Fields.UserReferenceGUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.ChangeDate.ToString, True, GetType(System.DateTime), , , , , , "The date that this password was selected for the related user."))
        ' Both string columns pass 256 as the fifth argument. Each row keeps its own salt value
        ' beside its password value.
        m_DbFields.Add(New DBField(TableName, Fields.Password.ToString, True, GetType(System.String), 256, , , , , "The encrypted password hash value."))
        m_DbFields.Add(New DBField(TableName, Fields.RandomSaltValue.ToString, True, GetType(System.String), 256, , , , , "A random value to make the password hash more secure."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Returns a list of DBFields for this specific table
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The list is built on first access and the cached collection is returned afterwards.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
#End Region

#Region "Create Table/Fields"

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The constraint covers the pair of columns, not each one alone. A user may have many rows
        ' with different ChangeDate values, and different users may share a date, but a second row
        ' for the same user and the same ChangeDate clashes.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.UserReferenceGUID), Fn(Fields.ChangeDate))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.Cascade is passed for both rules, so changes to the related UserReference row carry
        ' over to its history rows.
        UserReference.RelateToGUID(dsNew, TableName, Fn(Fields.UserReferenceGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Left empty, so no index is created beyond the unique constraint above.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
#End Region

#Region "Field"
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' For example, Fields.ChangeDate gives "ChangeDate". When IncludeTableInName is True,
            ' it gives the value of TableName followed by ".ChangeDate".
            Fn = WhichField.ToString
            If IncludeTableInName Then Return String.Concat(TableName, ".", Fn)
        End Get
    End Property
#End Region

#Region "Description"
    ReadOnly Property Description() As String
        Get
            Return "Keeps track of the last passwords used for each user."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return False
        End Get
    End Property
#End Region

#Region "Fields"
    ''' <summary>
    ''' Contains fields used in this table
    ''' </summary>
    Enum Fields
        UserReferenceGUID
        ''' <summary>
        ''' The date that this password was selected for the related user.
        ''' </summary>
        ChangeDate
        ''' <summary>
        ''' The encrypted password hash value.
        ''' </summary>
        Password
        ''' <summary>
        ''' A random value to make the password hash more secure.
        ''' </summary>
        RandomSaltValue
    End Enum
#End Region

End Class

End Namespace
