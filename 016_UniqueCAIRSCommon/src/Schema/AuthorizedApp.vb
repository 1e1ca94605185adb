' Declares the AuthorizedApp table for the schema framework. It has three columns: a GUID key
' whose default is a new GUID, the application Name and an Authorized flag. Column definitions are
' built lazily the first time DBFields is read and are cached in m_DbFields. The indexer, Fn and
' SQLJoin all resolve column names through that cache. No constraints, foreign keys or indexes are
' added for this table.
Option Explicit On

Imports System.Data.SqlClient
Imports Unique.Utilities
Imports System.Windows.Forms
Imports Unique.Utilities.MsgBox
Imports Unique.Meta.dbschema
Imports Unique.DTO
Imports Unique.DTO.Table

Namespace Schema

''' <summary>
''' An Application must use this schema to connect to LORVEBEX via the API.
''' An entry is required in the AuthorizedApp table containing the Name of the Application,
''' and Authorized is True.
''' </summary>
''' <remarks></remarks>
Partial Public Class AuthorizedApp
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "DB Mandatory Code"

#Region "Field Definitions"

#End Region   'Field Definitions

#Region "Table Name Properties"

    ''' <summary>
    ''' Tags the table with the single action class "Maintenance". A new properties object is built
    ''' and returned on every call.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Props As MetaSchemaProperties

        Props = New MetaSchemaProperties
        Props.ActionClass.Add("Maintenance")
        Return Props

    End Function

    Public ReadOnly Property Description() As String
        Get
            Return "Allow an Application access to the LORVEBEX API"
        End Get
    End Property

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#End Region   'Table Name Properties

#Region "Field Definitions"

    ''' <summary>
    ''' Replaces m_DbFields with a new collection holding the three columns in enum order. It is
    ''' called only from DBFields when the cache is empty, so it runs once per instance.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Name.ToString, True, GetType(String), , , , , , "The name of the application. The application must send this name in the http header."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Authorized.ToString, True, GetType(Boolean), , , , , , "If true, the App may connect to LORVEBEX"))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' This hook and the two below add nothing to dsNew for this table.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Resolves the column through the field collection's PermName rather than the enum text. When
    ''' IncludeTableInName is set, the table name and a dot are prefixed.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim RetVal As String

            RetVal = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                RetVal = TableName & "." & RetVal
            End If

            Return RetVal
        End Get
    End Property

    ''' <summary>
    ''' Concatenates the parts with no spacing or quoting. For example, SQLJoin(Fields.Authorized, "
    ''' = ", "1") gives the qualified Authorized column followed by " = 1", so the caller supplies
    ''' any spaces and quotes in Operator and Value.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

        Return Fn(WhichField, True) & [Operator] & Value

    End Function

#End Region

#End Region   'DB Mandatory Code

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Enum Fields
        GUID
        Name
        Authorized
    End Enum
End Class

End Namespace
