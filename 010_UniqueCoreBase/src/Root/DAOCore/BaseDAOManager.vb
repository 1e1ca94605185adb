' Gives data access code one object for a database. It hands out command builders, runs commands
' through a shared execution manager, and creates connection managers. It also reads engine and
' Solr settings from the application's configuration and converts reader values. Its fill, bulk
' and execution managers are each built on first use with this manager as their provider, then
' reused. Subclasses choose the kind of connection manager through NewConnectionManager.
Imports System.Configuration
Imports System.Data.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports Unique.Utilities

Namespace Root.DAOCore
    ''' <summary>
    ''' A DAO manager over one Enterprise Library database. Commands built or run here without a
    ''' connection manager open a connection of their own; CreateConnectionManager hands out a
    ''' manager that shares one connection and transaction between commands.
    ''' </summary>
    Friend MustInherit Class BaseDAOManager
        Implements IDAOManager
        Implements IDBProvider

        ''' <summary>
        ''' The subclass constructor sets this once. DB, DatabaseName and the managers built from Me
        ''' all work through it.
        ''' </summary>
        Private m_db As Database
        Private m_executionManager As IExecutionManager
        Private m_fillManager As IFillManager
        Private m_bulkManager As IBulkManager

        Protected Sub New(p_db As Database)
            m_db = p_db
        End Sub

        Friend ReadOnly Property DB As Database Implements IDBProvider.DB
            Get
                Return m_db
            End Get
        End Property

        ''' <summary>
        ''' A new connection manager of this manager's kind, not yet initialized.
        ''' </summary>
        Protected MustOverride Function NewConnectionManager() As BaseConnectionManager

        ''' <summary>
        ''' The behavior decides how much is set up before return. OpenConnection opens the
        ''' connection and BeginTransaction starts a transaction. InitializeOnly matches neither
        ''' case, so that manager comes back untouched.
        ''' </summary>
        Public Function CreateConnectionManager(behavior As ConnectionInitializationBehavior) As IConnectionManager Implements IDAOManager.CreateConnectionManager
            Dim cnx As BaseConnectionManager = NewConnectionManager()
            Try
                Select Case behavior
                    Case ConnectionInitializationBehavior.OpenConnection
                        cnx.OpenConnection()
                    Case ConnectionInitializationBehavior.BeginTransaction
                        cnx.BeginTransaction()
                End Select
            Catch
                ' If opening or beginning fails, the half-built manager is disposed before the
                ' exception is rethrown. The caller never receives it, and nothing it holds is
                ' left open.
                cnx.Dispose()
                Throw
            End Try
            Return cnx
        End Function

        ''' <summary>
        ''' The connection is left to open on first need: commands without one open their own.
        ''' </summary>
        Public Function CreateConnectionManager() As IConnectionManager Implements IDAOManager.CreateConnectionManager
            Return CreateConnectionManager(ConnectionInitializationBehavior.InitializeOnly)
        End Function

        Public ReadOnly Property SolrURL As String Implements IDAOManager.SolrURL
            Get
                ' Read from appSettings on every call; a key that is not present yields Nothing.
                Return ConfigurationManager.AppSettings(AppSettings.SolrURL)
            End Get
        End Property

        Public ReadOnly Property SolrFolder As String Implements IDAOManager.SolrFolder
            Get
                Return ConfigurationManager.AppSettings(AppSettings.SolrFolder)
            End Get
        End Property

        Public ReadOnly Property SolrArgs As String Implements IDAOManager.SolrArgs
            Get
                Return ConfigurationManager.AppSettings(AppSettings.SolrArgs)
            End Get
        End Property

        ''' <summary>
        ''' The engine named by the DBType setting (an EnumDBType name, in any case); SQL Server when
        ''' none is set. An unknown name throws.
        ''' </summary>
        Public Overridable Function GetDBType() As DBField.EnumDBType Implements IDAOManager.GetDBType
            ' For example, "sqlserver" parses to SQLServer because the parse ignores case. An
            ' empty or absent setting returns SQLServer without parsing. A name that matches no
            ' member makes Enum.Parse throw ArgumentException.
            Dim setting As String = ConfigurationManager.AppSettings(ConfigurationConstants.DbType)
            If String.IsNullOrEmpty(setting) Then Return DBField.EnumDBType.SQLServer
            Return CType([Enum].Parse(GetType(DBField.EnumDBType), setting, True), DBField.EnumDBType)
        End Function

        Public ReadOnly Property FillManager As IFillManager Implements IDAOManager.FillManager
            Get
                ' Passes Me, so the fill manager works through this manager's database.
                If m_fillManager Is Nothing Then m_fillManager = New BaseFillManager(Me)
                Return m_fillManager
            End Get
        End Property

        Public ReadOnly Property BulkManager As IBulkManager Implements IDAOManager.BulkManager
            Get
                If m_bulkManager Is Nothing Then m_bulkManager = New BaseBulkManager(Me)
                Return m_bulkManager
            End Get
        End Property

        ''' <summary>
        ''' The database (catalog) the connection string names.
        ''' </summary>
        Public ReadOnly Property DatabaseName As String Implements IDAOManager.DatabaseName
            Get
                ' The connection is created only to read its Database property and is never
                ' opened; Using disposes it as the value is returned.
                Using cnx As DbConnection = DB.CreateConnection()
                    Return cnx.Database
                End Using
            End Get
        End Property

        Public Function ReadGuid(reader As IDataReader, position As Integer) As Guid? Implements IDAOManager.ReadGuid
            If reader.IsDBNull(position) Then Return Nothing
            Dim value As Object = reader.GetValue(position)
            ' A column stored as a Guid comes back as is. Any other type is parsed from its text,
            ' such as a string column holding a Guid in text form. Text that is not a Guid makes
            ' the Guid constructor throw FormatException.
            If TypeOf value Is Guid Then Return DirectCast(value, Guid)
            Return New Guid(value.ToString())
        End Function

        Public Function ReadString(reader As IDataReader, position As Integer) As String Implements IDAOManager.ReadString
            ' DBNull gives Nothing rather than an empty string; other values go through ToString,
            ' so an integer 42 becomes "42".
            If reader.IsDBNull(position) Then Return Nothing
            Return reader.GetValue(position).ToString()
        End Function

        Public Function CreateCommandBuilder() As ICommandBuilder Implements IBuilderProvider.CreateCommandBuilder
            ' Builders receive Me, so the commands they build target this manager's database.
            Return New DAOCommandBuilder(Me)
        End Function

        Public Function CreateInsertCommandBuilder(tableName As String) As IInsertCommandBuilder Implements IBuilderProvider.CreateInsertCommandBuilder
            Return New DAOInsertCommandBuilder(Me, tableName)
        End Function

        Public ReadOnly Property ExecutionManager As IExecutionManager Implements IExecutionProvider.ExecutionManager
            Get
                ' Created on first use and then reused for this manager's lifetime.
                If m_executionManager Is Nothing Then m_executionManager = New BaseExecutionManager(Me)
                Return m_executionManager
            End Get
        End Property

        Public Function Execute(sqlBuilder As ICommandBuilder) As Integer Implements IExecutionProvider.Execute
            ' These overloads run without a connection manager, so each command opens a connection
            ' of its own, as the class summary describes. The sqlText overloads pass queryParams
            ' on unchanged.
            Return ExecutionManager.Execute(sqlBuilder)
        End Function

        Public Function Execute(sqlText As String, ParamArray queryParams() As String) As Integer Implements IExecutionProvider.Execute
            Return ExecutionManager.Execute(sqlText, queryParams)
        End Function

        Public Function ExecuteScalar(Of T)(sqlBuilder As ICommandBuilder) As T Implements IExecutionProvider.ExecuteScalar
            Return ExecutionManager.ExecuteScalar(Of T)(sqlBuilder)
        End Function

        Public Function ExecuteScalar(Of T)(sqlText As String, ParamArray queryParams() As String) As T Implements IExecutionProvider.ExecuteScalar
            Return ExecutionManager.ExecuteScalar(Of T)(sqlText, queryParams)
        End Function

    End Class
End Namespace
