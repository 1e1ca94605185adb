' Describes a one-column table of words forbidden in passwords. GetFields declares the
' Forbidden_Word column, and DBFields caches that list on first use. Fn and the default
' DBFieldItem property turn a Fields enum member into a column name or its field entry.
' CreateTableConstraints looks the table up by TableName in a DataSet that must already contain
' it, and the other two create methods add nothing.
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.Meta.DBSchema

Namespace Schema

''' <summary>
''' List of words that cannot be included in any password.
''' </summary>
Public Class PasswordDictionary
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

        ' The column name is the enum member's text, so renaming Forbidden_Word also renames the
        ' column that Fn and DBFieldItem resolve.
        m_DbFields.Add(New DBField(TableName, Fields.Forbidden_Word.ToString, True, GetType(System.String), 256))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Returns a list of DBFields for this specific table
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The list is built only once, on first access. GetFields also assigns m_DbFields
            ' itself, so the assignment here stores the same collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
#End Region

#Region "Create Table/Fields"

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' dsNew.Tables(TableName) yields Nothing when the DataSet lacks this table, so the table
        ' must be added to dsNew before this runs. Fn is called without the table prefix, so only
        ' the bare column name is passed.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Forbidden_Word))
    End Sub

    ''' <summary>
    ''' Empty because this table is related to no other table.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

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
            ' Without the flag the bare enum name is returned. With it, Forbidden_Word becomes the
            ' value of TableName followed by ".Forbidden_Word".
            Fn = WhichField.ToString
            If IncludeTableInName Then Return String.Concat(TableName, ".", Fn)
        End Get
    End Property
#End Region

#Region "Description"
    ReadOnly Property Description() As String
        Get
            Return "List of words that cannot be included in any password."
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
        Forbidden_Word
    End Enum
#End Region

End Class

End Namespace
