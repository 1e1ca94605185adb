' Holds the inputs passed to a conversion run: a SQL connection string, a SqlConnection supplied
' by the caller, the older schema version, a progress sink and a serialized metadata string. The
' constructor sets every value. Afterwards only the metadata string can be changed, so a
' conversion can replace it while the connection details and version stay as they were given.
Imports System.Data.Sql
Imports System.Data.SqlClient

Imports Unique.Utilities.BaseClass.Progress


Namespace Schema
Public Class ConversionDataParams
    Implements IConvertDataParams

    ''' <summary>
    ''' No argument is checked. If metadataStorage is left out, it starts as an empty string.
    ''' </summary>
    Public Sub New(ByVal p_ConnectionStringSQL As String,
                   ByVal p_DBConnection As SqlClient.SqlConnection,
                   ByVal p_OldDatabaseVersion As String,
                   ByVal p_progress As IProgressMessage,
                   Optional ByVal metadataStorage As String = "")

        m_ConnectionStringSQL = p_ConnectionStringSQL
        m_DBConnection = p_DBConnection
        m_OldDatabaseVersion = p_OldDatabaseVersion

        m_progress = p_progress

        m_MetadataStorage = metadataStorage
    End Sub
    Private m_MetadataStorage As String

    ''' <summary>
    ''' This is the only member with a setter, so this value can differ from what was passed to New.
    ''' </summary>
    Public Property MetadataStorageSerialized() As String Implements IConvertDataParams.MetadataStorageSerialized
        Get
            Return m_MetadataStorage
        End Get
        Set(ByVal Value As String)
            m_MetadataStorage = Value
        End Set
    End Property
    Private m_ConnectionStringSQL As String
    Public ReadOnly Property ConnectionStringSQL As String Implements IConvertDataParams.ConnectionStringSQL
        Get
            Return m_ConnectionStringSQL
        End Get
    End Property

    ''' <summary>
    ''' The connection is kept as the caller's reference. Nothing here opens, closes or disposes it.
    ''' </summary>
    Private m_DBConnection As SqlClient.SqlConnection
    Public ReadOnly Property DBConnection As SqlClient.SqlConnection Implements IConvertDataParams.DBConnection
        Get
            Return m_DBConnection
        End Get
    End Property

    ''' <summary>
    ''' At least an older version of the schema
    ''' </summary>
    Private m_OldDatabaseVersion As String
    Public ReadOnly Property OldDatabaseVersion As String Implements IConvertDataParams.OldDatabaseVersion
        Get
            Return m_OldDatabaseVersion
        End Get
    End Property

    Private m_progress As IProgressMessage
    Public ReadOnly Property Progress() As IProgressMessage Implements IConvertDataParams.Progress
        Get
            Return m_progress
        End Get
    End Property
End Class
End Namespace
