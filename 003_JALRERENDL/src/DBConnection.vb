' Wraps one ADO.NET provider (SQL Server through SqlClient, Access through OleDb, or ODBC) behind
' IDbConnection-based helpers, so callers pick a provider once by EnumDBType and then get matching
' connections, commands, parameters, adapters and data sets. InitConnection, run by the
' constructor, creates the provider connection, keeps it in m_CnxMain and by default opens it.
' Most command helpers attach that shared connection and open it if it is closed, while adapters
' built from a connection string use a connection of their own. For updates,
' NewDatasetWithCommandBuilder must run before UpdateThisDataset or UpdateTableMappings, because
' it creates the provider adapter and command builder they use and fills m_Dataset, the data set
' written back. Unsupported providers are rejected through DBMessage.ThrowError.
Option Strict On
Imports System.Data.Common
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient


Public Class DBConnection
    Implements IDisposable
    ''' <summary>
    ''' The integer values pick the branch in every Select Case below: SQLServer is 0 and the rest
    ''' follow in order, so Oracle is 1, MSAccess 2 and ODBC 3. Oracle has no connection branch, so
    ''' InitConnection rejects it.
    ''' </summary>
    Enum EnumDBType As Integer
        'DB Classes will work with Access database and Microsoft Sql Server
        'Other providers maybe included here
        SQLServer = 0
        [Oracle]
        MSAccess
        ODBC
    End Enum

    'following 3 lines are just for clarity
    Private m_DBType As EnumDBType
    Private m_ConnectionString As String
    ''' <summary>
    ''' Set once by Dispose, so a second Dispose call does nothing.
    ''' </summary>
    Private m_Disposed As Boolean

    'provides for easy access to most capabilities thru tradit. ADO components 
    Private m_CnxSQL As SqlConnection

    ''' <summary>
    ''' Only the field matching DBType is assigned by InitConnection; the other provider connection
    ''' fields stay Nothing.
    ''' </summary>
    Private m_CnxOledb As OleDbConnection
    Private m_CnxODBC As OdbcConnection

    'general variables
    'Variables for ADO.Net representation (no utility here)
    'just added to provide ease of use when utility does not have appropriate functionality
    Private m_ComBldrAccess As OleDbCommandBuilder

    ''' <summary>
    ''' Each command builder is attached to the adapter of the same provider by
    ''' NewAdapterWithCommandBuilder and supplies that adapter's insert, update and delete commands.
    ''' </summary>
    Private m_ComBldrSql As SqlCommandBuilder
    Private m_ComBldrODBC As OdbcCommandBuilder
    Private m_DataAdapterAccess As OleDbDataAdapter
    Private m_DataAdapterSql As SqlDataAdapter
    Private m_DataAdapterODBC As OdbcDataAdapter
    ''' <summary>
    ''' Shared data set: filled by the NewDataset functions, replaceable through ThisDataset, and
    ''' written back by UpdateThisDataset.
    ''' </summary>
    Private m_Dataset As DataSet
    ''' <summary>
    ''' Holds whichever provider adapter NewAdapterWithCommandBuilder created last.
    ''' </summary>
    Private m_dataAdapter As System.Data.IDbDataAdapter
    ''' <summary>
    ''' Alias of the one provider connection of this instance; Connection, Close, Dispose and the
    ''' command helpers all go through it.
    ''' </summary>
    Private m_CnxMain As IDbConnection
    Private m_dataReader As IDataReader

    ''' <summary>
    ''' With OpenConnection left at True the connection is open when construction ends, so
    ''' NewDataReader and the Access schema calls can be used at once.
    ''' </summary>
    Public Sub New(ByVal ThisDBType As EnumDBType, ByVal ThisConnectionString As String, Optional ByVal OpenConnection As Boolean = True)
        InitConnection(ThisDBType, ThisConnectionString, OpenConnection)
    End Sub

    'Property
    Public Property DBType() As EnumDBType
        Get
            Return Me.m_DBType
        End Get
        Set(ByVal Value As EnumDBType)
            ' Changing DBType after construction does not replace the connection made by
            ' InitConnection; the factories would then build objects for the new provider while
            ' Connection still holds the old one, so the two must be kept matched.
            m_DBType = Value
        End Set
    End Property

    Public Sub Close()
        ' Close is skipped when the connection is already closed; the object stays usable, and
        ' later helpers open it again when they need it.
        If Me.Connection.State <> ConnectionState.Closed Then
            Me.Connection.Close()
        End If
    End Sub

    'property
    Public ReadOnly Property Connection() As IDbConnection
        Get
            Return m_CnxMain
        End Get
    End Property

    Public ReadOnly Property ConnectionODBC() As System.Data.Odbc.OdbcConnection
        Get
            Return m_CnxODBC
        End Get
    End Property

    Public ReadOnly Property ConnectionSQLServer() As System.Data.SqlClient.SqlConnection
        Get
            Return m_CnxSQL
        End Get
    End Property

    Public ReadOnly Property ConnectionOLEDBServer() As System.Data.OleDb.OleDbConnection
        Get
            Return m_CnxOledb
        End Get
    End Property

    Public ReadOnly Property ConnectionString() As String
        Get
            Return m_ConnectionString
        End Get
    End Property

    Public ReadOnly Property CommandBuilderAccess() As System.Data.OleDb.OleDbCommandBuilder
        Get
            Return m_ComBldrAccess
        End Get
    End Property

    Public ReadOnly Property CommandBuilderSql() As System.Data.SqlClient.SqlCommandBuilder
        Get
            Return m_ComBldrSql
        End Get
    End Property

    Public ReadOnly Property CommandBuilderODBC() As System.Data.Odbc.OdbcCommandBuilder
        Get
            Return m_ComBldrODBC
        End Get
    End Property

    ''' <summary>
    ''' Setting this swaps the data set that UpdateThisDataset writes; DBCon.UpdateData assigns its
    ''' changed data here after building the adapter.
    ''' </summary>
    Public Property ThisDataset As DataSet
        Get
            Return m_Dataset
        End Get
        Set(ByVal Value As DataSet)
            m_Dataset = Value
        End Set
    End Property

    Public ReadOnly Property DataAdapterAccess() As System.Data.OleDb.OleDbDataAdapter
        Get
            Return m_DataAdapterAccess
        End Get
    End Property
    Public ReadOnly Property DataAdapterSql() As System.Data.SqlClient.SqlDataAdapter
        Get
            Return m_DataAdapterSql
        End Get
    End Property
    Public ReadOnly Property DataAdapterODBC() As System.Data.Odbc.OdbcDataAdapter
        Get
            Return m_DataAdapterODBC
        End Get
    End Property

    Public ReadOnly Property DataAdapter() As System.Data.IDbDataAdapter
        Get
            Return m_dataAdapter
        End Get
    End Property
    'official method to release resources
    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        ' Passes False because this is an explicit call: an open connection is closed rather than
        ' treated as an error, and finalization is suppressed.
        Dispose(False)
    End Sub


    ''' <summary>
    ''' IsFinalizing True means the call comes from finalization, where a still-open connection
    ''' raises an exception instead of being closed.
    ''' </summary>
    Private Overloads Sub Dispose(ByVal IsFinalizing As Boolean)
        If Not m_Disposed Then

            If m_CnxMain IsNot Nothing Then

                If Not m_CnxMain.State = ConnectionState.Closed Then
                    If IsFinalizing Then
                        ' Do not call any other type's methods because they might already be finalized.
                        Throw New Exception("A connection that was previously opened was not closed")
                    Else
                        Me.Connection.Close()
                    End If
                End If

                'release all references to the disposed objects now since everything is gone
                m_CnxMain = Nothing
                m_CnxSQL = Nothing
                m_CnxOledb = Nothing
            End If

            If Not IsFinalizing Then
                ' Do not call any other type's methods because they might already be finalized.
                System.GC.SuppressFinalize(Me)
            End If

            ' Marked only after the cleanup above, so a throw from the finalizing branch leaves
            ' the instance not yet marked as disposed.
            m_Disposed = True
        End If
    End Sub


    ''' <summary>
    ''' Only SQL Server yields a value; Access and Oracle throw, and ODBC matches no branch, so the
    ''' empty string is returned. The value comes back as text, for example "42" for an identity of
    ''' 42.
    ''' </summary>
    Public Function GetLastAddedID(ByVal TableName As String, Optional ByVal FieldName As String = "ID") As String
        Dim sRet As String = String.Empty
        Select Case Me.DBType
            Case EnumDBType.MSAccess
                Throw New Exception("The Access Database type does not support this function'GetLastAddedID'")
            Case EnumDBType.SQLServer
                sRet = sqlGetIdentity(TableName, FieldName)
            Case EnumDBType.Oracle
                Throw New Exception("The Oracle Database type does not support this function'GetLastAddedID'")
        End Select

        Return sRet
    End Function

    Private Function sqlGetIdentity(ByVal TableName As String, ByVal FieldName As String) As String
        ' @@IDENTITY gives the last identity value made on this session, so it must run on
        ' m_CnxMain, the same connection that performed the insert; a fresh connection would not
        ' see it.
        Dim cmd As IDbCommand = NewCommand("Select @@Identity")
        cmd.Connection = m_CnxMain
        If m_CnxMain.State = ConnectionState.Closed Then
            m_CnxMain.Open()
        End If

        Dim objectID As Object = cmd.ExecuteScalar()
        ' No row gives Nothing and so an empty string; a NULL result is DBNull, whose ToString is
        ' also empty.
        If objectID Is Nothing Then
            Return ""
        Else
            Return objectID.ToString
        End If
    End Function

    ''' <summary>
    ''' The adapter gets the connection string, not m_CnxMain, so Fill opens and closes a separate
    ''' connection of its own and works even while the shared one is closed.
    ''' </summary>
    Public Function NewAdapter(ByVal SelectCommand As String) As IDbDataAdapter
        Dim adapter As IDbDataAdapter
        Select Case Me.DBType
            Case EnumDBType.SQLServer
                adapter = New SqlDataAdapter(SelectCommand, ConnectionString)
            Case EnumDBType.MSAccess
                adapter = New OleDb.OleDbDataAdapter(SelectCommand, ConnectionString)
            Case EnumDBType.ODBC
                adapter = New Odbc.OdbcDataAdapter(SelectCommand, ConnectionString)
            Case Else
                ' ThrowError throws for every message, so the line after it does not run.
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
                adapter = New OleDb.OleDbDataAdapter
        End Select
        Return adapter
    End Function

    ''' <summary>
    ''' Returns an adapter with no SelectCommand; callers such as GetDataTable and DBCon.GetDataSet
    ''' set it, along with the command's connection, before Fill.
    ''' </summary>
    Public Function NewAdapter() As IDbDataAdapter
        Dim adapter As IDbDataAdapter
        Select Case Me.DBType
            Case EnumDBType.SQLServer
                adapter = New SqlDataAdapter
            Case EnumDBType.MSAccess
                adapter = New OleDb.OleDbDataAdapter
            Case EnumDBType.ODBC
                adapter = New Odbc.OdbcDataAdapter
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
                adapter = New OleDb.OleDbDataAdapter
        End Select
        Return adapter
    End Function

    Public Function NewCommand() As IDbCommand
        Dim cmd As IDbCommand
        Select Case Me.DBType
            Case EnumDBType.SQLServer
                cmd = New SqlCommand
            Case EnumDBType.MSAccess
                cmd = New OleDb.OleDbCommand

            Case EnumDBType.ODBC
                cmd = New Odbc.OdbcCommand

            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
                cmd = New OleDb.OleDbCommand
        End Select
        ' Commands from both NewCommand overloads use the shared connection but do not open it;
        ' Execute, GetString and sqlGetIdentity open it when needed.
        cmd.Connection = Me.Connection

        Return cmd
    End Function

    ''' <summary>
    ''' Builds a new, unopened connection from the stored string, separate from m_CnxMain, so the
    ''' caller owns it and must close it. Only SQL Server and Access have branches.
    ''' </summary>
    Public Function NewConnection() As IDbConnection
        Select Case Me.DBType
            Case EnumDBType.SQLServer
                Return New SqlConnection(ConnectionString)
            Case EnumDBType.MSAccess
                Return New OleDbConnection(ConnectionString)
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
        End Select
    End Function

    Public Function NewCommand(ByVal cmdText As String) As IDbCommand
        Dim cmd As IDbCommand

        Select Case Me.DBType
            Case EnumDBType.SQLServer
                ' The provider connection passed here is the same object as Me.Connection, which
                ' is assigned again below.
                cmd = New SqlCommand(cmdText, ConnectionSQLServer)
            Case EnumDBType.MSAccess
                cmd = New OleDbCommand(cmdText, ConnectionOLEDBServer)
            Case EnumDBType.ODBC
                cmd = New OdbcCommand(cmdText, ConnectionODBC)
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
                Return Nothing
        End Select
        cmd.Connection = Me.Connection

        Return cmd
    End Function

    Public Function ParameterInQuery(ByVal ParamName As String) As String
        Select Case Me.DBType
            Case EnumDBType.Oracle
                Return "@" & ParamName
            Case EnumDBType.SQLServer
                Return "@" & ParamName
            Case EnumDBType.MSAccess
                Return "?"
            Case EnumDBType.ODBC
                Return "?"
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' The provider parameter infers its database type from the runtime type of item; the name
    ''' matters for SQL Server, while OleDb and ODBC bind by position.
    ''' </summary>
    Public Function NewParameter(ByVal name As String, ByVal item As Object) As IDataParameter
        Dim returnValue As IDataParameter
        Select Case Me.DBType
            Case EnumDBType.Oracle
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
            Case EnumDBType.SQLServer
                returnValue = New SqlParameter(name, item)
            Case EnumDBType.MSAccess
                returnValue = New OleDbParameter(name, item)
            Case EnumDBType.ODBC
                returnValue = New OdbcParameter(name, item)
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
        End Select

        Return returnValue

    End Function

    ''' <summary>
    ''' DBType is set first because the Select Case reads it; each branch stores the provider
    ''' connection in its typed field and aliases it in m_CnxMain.
    ''' </summary>
    Public Sub InitConnection(ByVal ThisDBType As EnumDBType, ByVal ThisConnectionString As String, ByVal OpenConnection As Boolean)
        Me.DBType = ThisDBType
        Select Case Me.DBType
            Case EnumDBType.SQLServer
                m_CnxSQL = New SqlConnection(ThisConnectionString)
                m_CnxMain = m_CnxSQL
            Case EnumDBType.MSAccess
                m_CnxOledb = New OleDbConnection(ThisConnectionString)
                m_CnxMain = m_CnxOledb

            Case EnumDBType.ODBC
                m_CnxODBC = New Odbc.OdbcConnection(ThisConnectionString)
                m_CnxMain = m_CnxODBC

            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
        End Select
        ' Open runs before the connection string is stored, so if opening fails the exception
        ' leaves ConnectionString unchanged.
        If OpenConnection Then
            If m_CnxMain.State = ConnectionState.Closed Then
                m_CnxMain.Open()
            End If
        End If
        m_ConnectionString = ThisConnectionString
    End Sub

    ''' <summary>
    ''' Any failure is rethrown as one exception holding the SQL text and the provider message, with
    ''' the original kept as InnerException. Success always returns True, so callers learn of a
    ''' failure only by exception.
    ''' </summary>
    Public Function Execute(ByVal sql As String) As Boolean
        Dim command As IDbCommand = Me.NewCommand(sql)

        If Connection.State = ConnectionState.Closed Then Connection.Open()

        Try
            command.ExecuteNonQuery()
        Catch ex As Exception
            Throw New Exception("Execute error at connection with: " + vbNewLine & sql & vbNewLine & ex.Message, ex)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Unlike the text overload, errors pass through unwrapped, and the command runs on whatever
    ''' Connection its creator set; only the shared connection is opened here.
    ''' </summary>
    Public Function Execute(ByVal command As IDbCommand) As Boolean

        If Connection.State = ConnectionState.Closed Then Connection.Open()

        command.ExecuteNonQuery()
        Return True
    End Function

    ''' <summary>
    ''' The command builder derives insert, update and delete SQL from SelectCommand, which needs a
    ''' single table with a primary key or unique column in its result. QuotePrefix and QuoteSuffix
    ''' wrap identifiers in the generated SQL, so with the defaults a column named Order becomes
    ''' [Order].
    ''' </summary>
    Public Function NewAdapterWithCommandBuilder(ByVal SelectCommand As String, Optional ByVal QuotePrefix As String = "[", Optional ByVal QuoteSuffix As String = "]") As IDbDataAdapter
        Select Case Me.DBType
            Case EnumDBType.SQLServer
                m_DataAdapterSql = New SqlDataAdapter(SelectCommand, ConnectionString)
                ' Keeping the builder in a field holds it for the later UpdateThisDataset call.
                m_ComBldrSql = New SqlCommandBuilder(m_DataAdapterSql)
                m_ComBldrSql.QuotePrefix = QuotePrefix
                m_ComBldrSql.QuoteSuffix = QuoteSuffix
                'note that this 'm_dataAdapter' variable wil be set to the last dbtype loaded
                m_dataAdapter = m_DataAdapterSql
                Return m_DataAdapterSql
            Case EnumDBType.MSAccess
                m_DataAdapterAccess = New OleDb.OleDbDataAdapter(SelectCommand, ConnectionString)
                m_ComBldrAccess = New OleDb.OleDbCommandBuilder(m_DataAdapterAccess)
                m_ComBldrAccess.QuotePrefix = QuotePrefix
                m_ComBldrAccess.QuoteSuffix = QuoteSuffix
                'note that this 'm_dataAdapter' variable wil be set to the last dbtype loaded
                m_dataAdapter = DataAdapterAccess
                Return m_DataAdapterAccess
            Case EnumDBType.ODBC
                m_DataAdapterODBC = New Odbc.OdbcDataAdapter(SelectCommand, ConnectionString)
                m_ComBldrODBC = New Odbc.OdbcCommandBuilder(m_DataAdapterODBC)
                m_ComBldrODBC.QuotePrefix = QuotePrefix
                m_ComBldrODBC.QuoteSuffix = QuoteSuffix
                'note that this 'm_dataAdapter' variable wil be set to the last dbtype loaded
                m_dataAdapter = m_DataAdapterODBC
                Return m_DataAdapterODBC
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
        End Select
    End Function

    ''' <summary>
    ''' CType throws InvalidCastException if the command is not of the provider type matching
    ''' DBType, for example a SqlCommand passed while DBType is MSAccess. The adapter runs on the
    ''' command's own connection.
    ''' </summary>
    Public Function NewAdapterWithCommandBuilder(ByVal SelectCommand As IDbCommand, Optional ByVal QuotePrefix As String = "[", Optional ByVal QuoteSuffix As String = "]") As IDbDataAdapter
        Select Case Me.DBType
            Case EnumDBType.SQLServer
                m_DataAdapterSql = New SqlDataAdapter(CType(SelectCommand, SqlCommand))
                m_ComBldrSql = New SqlCommandBuilder(m_DataAdapterSql)
                m_ComBldrSql.QuotePrefix = QuotePrefix
                m_ComBldrSql.QuoteSuffix = QuoteSuffix
                'note that this 'm_dataAdapter' variable wil be set to the last dbtype loaded
                m_dataAdapter = m_DataAdapterSql
                Return m_DataAdapterSql
            Case EnumDBType.MSAccess
                m_DataAdapterAccess = New OleDb.OleDbDataAdapter(CType(SelectCommand, OleDbCommand))
                m_ComBldrAccess = New OleDb.OleDbCommandBuilder(m_DataAdapterAccess)
                m_ComBldrAccess.QuotePrefix = QuotePrefix
                m_ComBldrAccess.QuoteSuffix = QuoteSuffix
                'note that this 'm_dataAdapter' variable wil be set to the last dbtype loaded
                m_dataAdapter = DataAdapterAccess
                Return m_DataAdapterAccess
            Case EnumDBType.ODBC
                m_DataAdapterODBC = New Odbc.OdbcDataAdapter(CType(SelectCommand, OdbcCommand))
                m_ComBldrODBC = New Odbc.OdbcCommandBuilder(m_DataAdapterODBC)
                m_ComBldrODBC.QuotePrefix = QuotePrefix
                m_ComBldrODBC.QuoteSuffix = QuoteSuffix
                'note that this 'm_dataAdapter' variable wil be set to the last dbtype loaded
                m_dataAdapter = m_DataAdapterODBC
                Return m_DataAdapterODBC
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
        End Select
    End Function

    ''' <summary>
    ''' Fill names the first result table "Table". The returned data set is also m_Dataset, so edits
    ''' to it can be written back with UpdateThisDataset without setting ThisDataset.
    ''' </summary>
    Public Function NewDatasetWithCommandBuilder(ByVal SelectCommand As String, Optional ByVal QuotePrefix As String = "[", Optional ByVal QuoteSuffix As String = "]", Optional ByVal DatasetName As String = "NewDataset") As DataSet
        Dim adapter As IDbDataAdapter = NewAdapterWithCommandBuilder(SelectCommand, QuotePrefix, QuoteSuffix)
        m_Dataset = New DataSet(DatasetName)
        adapter.Fill(m_Dataset)
        Return m_Dataset
    End Function

    ''' <summary>
    ''' DBCon.UpdateData calls this overload to prepare the adapter and builder, then points
    ''' ThisDataset at its changed data.
    ''' </summary>
    Public Function NewDatasetWithCommandBuilder(ByVal SelectCommand As IDbCommand, Optional ByVal QuotePrefix As String = "[", Optional ByVal QuoteSuffix As String = "]", Optional ByVal DatasetName As String = "NewDataset") As DataSet
        Dim adapter As IDbDataAdapter = NewAdapterWithCommandBuilder(SelectCommand, QuotePrefix, QuoteSuffix)
        m_Dataset = New DataSet(DatasetName)
        adapter.Fill(m_Dataset)
        Return m_Dataset
    End Function

    ''' <summary>
    ''' Uses a plain adapter with no command builder but still replaces m_Dataset, so a later
    ''' UpdateThisDataset writes this data set through the adapter made by the last builder call.
    ''' </summary>
    Public Function NewDataset(ByVal SelectCommand As String, Optional ByVal DatasetName As String = "NewDataset") As DataSet
        Dim adapter As IDbDataAdapter = NewAdapter(SelectCommand)
        m_Dataset = New DataSet(DatasetName)
        adapter.Fill(m_Dataset)
        Return m_Dataset
    End Function

    ''' <summary>
    ''' Does not open the connection, so it relies on the constructor having opened it; the reader
    ''' holds m_CnxMain until the caller closes it.
    ''' </summary>
    Public Function NewDataReader(ByVal sqlCommand As String) As IDataReader
        Dim command As IDbCommand
        command = NewCommand(sqlCommand)
        Dim reader As IDataReader
        reader = command.ExecuteReader
        Return reader
    End Function

    ''' <summary>
    ''' Needs the provider adapter from NewAdapterWithCommandBuilder; called before that, it finds
    ''' the field Nothing and fails with NullReferenceException. Update returns the number of rows
    ''' changed in the database, for example 3 after two edits and one delete, and throws on errors.
    ''' </summary>
    Public Function UpdateThisDataset() As Integer
        Select Case Me.DBType
            Case EnumDBType.SQLServer
                Return m_DataAdapterSql.Update(m_Dataset)
            Case EnumDBType.MSAccess
                Return m_DataAdapterAccess.Update(m_Dataset)
            Case EnumDBType.ODBC
                Return m_DataAdapterODBC.Update(m_Dataset)
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
        End Select
    End Function

    ''' <summary>
    ''' Adds the mapping to that same adapter, so this too must follow NewAdapterWithCommandBuilder;
    ''' mapping "Table" to "Orders" makes Update read changes from the data set table Orders.
    ''' </summary>
    Public Sub UpdateTableMappings(ByVal SourceTable As String, ByVal DatasetTable As String)
        Select Case Me.DBType
            Case EnumDBType.SQLServer
                m_DataAdapterSql.TableMappings.Add(SourceTable, DatasetTable)
            Case EnumDBType.MSAccess
                m_DataAdapterAccess.TableMappings.Add(SourceTable, DatasetTable)
            Case EnumDBType.ODBC
                m_DataAdapterODBC.TableMappings.Add(SourceTable, DatasetTable)
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
        End Select
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row as text, for example "7" from a COUNT(*) query
    ''' returning 7; no rows or a NULL value give "".
    ''' </summary>
    Public Function GetString(ByVal sqlSelect As String) As String
        Dim cmd As IDbCommand = Me.NewCommand(sqlSelect)
        If Connection.State = ConnectionState.Closed Then
            Connection.Open()
        End If

        Dim objectID As Object = cmd.ExecuteScalar()
        If objectID Is Nothing Then
            Return ""
        Else
            Return objectID.ToString
        End If
    End Function

    ''' <summary>
    ''' The command must already use this instance's shared connection, since that is the only
    ''' connection opened here.
    ''' </summary>
    Public Function GetString(ByVal sqlSelectCommand As IDbCommand) As String
        If Connection.State = ConnectionState.Closed Then
            Connection.Open()
        End If

        Dim objectID As Object = sqlSelectCommand.ExecuteScalar()
        If objectID Is Nothing Then
            Return ""
        Else
            Return objectID.ToString
        End If
    End Function

    ''' <summary>
    ''' The adapter uses its own connection from the string. If TableName is given, the first table,
    ''' which Fill names "Table", is renamed, for example to "Customers".
    ''' </summary>
    Public Function GetDataTable(ByVal sqlSelect As String, Optional ByVal TableName As String = "") As DataTable
        'get initial datatable thru adapter
        Dim adapt As IDbDataAdapter = NewAdapter(sqlSelect)
        Dim ds As New DataSet
        adapt.Fill(ds)

        If Not TableName = "" Then
            If ds.Tables.Contains("Table") Then
                ds.Tables("Table").TableName = TableName
            End If
        End If

        If ds.Tables.Count > 0 Then
            ' Copy returns a table with the same rows that belongs to no data set, so the caller
            ' can add it to another DataSet.
            Return ds.Tables(0).Copy()
        Else
            Return New DataTable
        End If
    End Function

    ''' <summary>
    ''' The command is rebound to the shared connection, which Fill opens and closes by itself if it
    ''' is closed.
    ''' </summary>
    Public Function GetDataTable(ByVal sqlSelectCommand As System.Data.IDbCommand, Optional ByVal TableName As String = "") As DataTable
        'get initial datatable thru adapter
        Dim adapt As IDbDataAdapter = NewAdapter()
        adapt.SelectCommand = sqlSelectCommand
        sqlSelectCommand.Connection = Me.Connection
        Dim ds As New DataSet
        adapt.Fill(ds)

        If Not TableName = "" Then
            If ds.Tables.Contains("Table") Then
                ds.Tables("Table").TableName = TableName
            End If
        End If

        If ds.Tables.Count > 0 Then
            Return ds.Tables(0).Copy()
        Else
            Return New DataTable
        End If
    End Function

    ''' <summary>
    ''' Lists the base tables of the database: Access asks the OleDb provider with a TABLE type
    ''' restriction, and SQL Server reads INFORMATION_SCHEMA.TABLES on a separate connection. Any
    ''' exception, including the Oracle and unsupported-provider ones, is caught, and the function
    ''' then returns Nothing.
    ''' </summary>
    Public Function GetDatabaseSchemaTable() As DataTable
        Dim dtRet As New DataTable
        Try
            Select Case Me.DBType
                Case EnumDBType.MSAccess
                    ' The Access path needs the shared connection open, because
                    ' GetOleDbSchemaTable works only on an open connection.
                    Dim CnxOleDB As OleDbConnection = CType(Connection, OleDbConnection)
                    Dim restrictions(3) As Object
                    restrictions(0) = Nothing
                    restrictions(1) = Nothing
                    restrictions(2) = Nothing
                    restrictions(3) = "TABLE"
                    'Table_Catalog, Table_Schema, Table_Name, Table_Type 

                    dtRet = CnxOleDB.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, restrictions)
                Case EnumDBType.Oracle
                    Throw New Exception("Oracle Schema Not implemented yet!")
                Case EnumDBType.SQLServer

                    Dim da As New SqlClient.SqlDataAdapter("Select * From Information_Schema.Tables Where Table_Type='BASE TABLE'", ConnectionString)
                    da.Fill(dtRet)

                Case Else
                    DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
            End Select

            Return dtRet
        Catch ex As Exception
            'eat this exception
        End Try
    End Function

    ''' <summary>
    ''' Both schema sources have a TABLE_NAME column, so each row adds one name; a Nothing table
    ''' from the failure path gives an empty list.
    ''' </summary>
    Public Function GetDatabaseSchemaTables() As ArrayList
        Dim dt As DataTable = GetDatabaseSchemaTable()
        Dim al As New ArrayList
        If dt IsNot Nothing Then
            For Each Dr As DataRow In dt.Rows
                al.Add(Dr("TABLE_NAME"))
            Next
        End If
        Return al
    End Function

    ''' <summary>
    ''' This function does filter=tablename on the table-schema taken directly from the returned dataSet,
    ''' then for each row in the result, it extracts DataColumn based on the namevalue=column name
    ''' </summary>
    ''' <param name="TableName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetDatatableSchema(ByVal TableName As String) As DataSet
        'get initial datatable thru the schema command
        Dim initDt As New DataTable 'The initial DT gotten from the Provider
        Dim ds As New DataSet("Schema") 'This is a holder for the final schema table...

        ' The third slot of the OleDb Columns restriction array is the table name, with catalog
        ' and schema left open. SQL Server passes the same name through the @TableName parameter,
        ' sending Nothing as an empty string, so the query finds no columns.
        Dim restrictions(2) As Object
        restrictions(0) = Nothing
        restrictions(1) = Nothing
        restrictions(2) = TableName
        Select Case Me.DBType
            Case EnumDBType.MSAccess
                Dim CnxOleDB As OleDbConnection = CType(Connection, OleDbConnection)
                initDt = CnxOleDB.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, restrictions)
            Case EnumDBType.Oracle
                Throw New Exception("Oracle Schema Not implemented yet!")
            Case EnumDBType.SQLServer
                Dim adapt As New SqlDataAdapter("Select * From Information_Schema.Columns Where TABLE_NAME=@TableName", ConnectionString)
                adapt.SelectCommand.Parameters.AddWithValue("@TableName", If(TableName, String.Empty))
                adapt.Fill(initDt)
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
        End Select


        ' Unlike GetDatabaseSchemaTable, exceptions here are not caught and reach the caller.
        ds.Tables.Add(initDt)
        Return ds
    End Function

    ''' <summary>
    ''' INFORMATION_SCHEMA.TABLES lists tables and views alike, so a table with the given name also
    ''' yields True. Only SQL Server reaches the query; other providers throw first.
    ''' </summary>
    Public Function DatabaseViewExists(ByVal viewName As String) As Boolean
        Dim sqlSelect As String = String.Empty
        Select Case Me.DBType
            Case EnumDBType.SQLServer
                sqlSelect = "SELECT TABLE_NAME FROM INFORMATION_SCHEMA.tables WHERE TABLE_NAME = @viewName"
            Case EnumDBType.MSAccess
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
            Case Else
                DBMessage.ThrowError(DBMessage.EnumDBMsg.DataProviderNotImplemented)
        End Select

        Dim cmd As IDbCommand = Me.NewCommand(sqlSelect)
        cmd.Parameters.Add(NewParameter("@viewName", If(viewName, String.Empty)))
        Dim idReturned As String = GetString(cmd)
        ' GetString gives "" when no row matches, which yields False.
        Return idReturned <> ""
    End Function

    ''' <summary>
    ''' The name is wrapped in brackets and viewText is appended as written, so viewName Active with
    ''' viewText SELECT * FROM T gives CREATE VIEW [Active] AS SELECT * FROM T. Failures come back
    ''' from Execute as an exception carrying this SQL.
    ''' </summary>
    Public Function CreateView(ByVal viewText As String, ByVal viewName As String) As Boolean
        Dim sqlDropCreate As String

        sqlDropCreate = "CREATE VIEW [" + viewName + "] AS " + viewText

        Return Execute(sqlDropCreate)
    End Function

    ''' <summary>
    ''' Same form as CreateView, but the view must already exist; DatabaseViewExists can be used to
    ''' choose between the two.
    ''' </summary>
    Public Function AlterView(ByVal viewText As String, ByVal viewName As String) As Boolean
        Dim sqlDropCreate As String

        sqlDropCreate = "ALTER VIEW [" + viewName + "] AS " + viewText

        Return Execute(sqlDropCreate)
    End Function

    ''' <summary>
    ''' Single quotes in the name are doubled so it stays one string literal: O'Brien becomes
    ''' 'O''Brien'. The sysobjects type 'P' limits the match to stored procedures.
    ''' </summary>
    Public Function DatabaseStoredProcedureExists(ByVal procedureName As String) As Boolean
        Dim sqlSelect As String
        sqlSelect = "SELECT name FROM sysobjects WHERE name = '" + Replace(procedureName, "'", "''") + "' AND type = 'P'"
        Dim idReturned As String = GetString(sqlSelect)
        Return idReturned <> ""
    End Function

    ''' <summary>
    ''' Runs deleteText as given, for example a DROP PROCEDURE statement, with Execute's error
    ''' wrapping.
    ''' </summary>
    Public Function DeleteProcedure(ByVal deleteText As String) As Boolean
        Return Execute(deleteText)
    End Function

    Public Function CreateProcedure(ByVal createText As String) As Boolean
        Return Execute(createText)
    End Function

End Class
