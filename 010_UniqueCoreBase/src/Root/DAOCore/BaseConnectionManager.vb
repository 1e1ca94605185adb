' Holds one database connection and at most one transaction for a parent DAO manager, and runs
' commands on them. OpenConnection creates the connection from the parent's Database only when
' none is set, opens it and then applies any configured SQL Server lock timeout. BeginTransaction
' opens on demand and starts the single transaction that LinkToCommand attaches, together with the
' connection, to each command. Commit or rollback clears the transaction so that another one can
' begin. Closing or disposing rolls back any open transaction before closing the connection, but
' disposal leaves a connection flagged as external to its owner. Execution calls are forwarded to
' an execution manager that is created on first use.
Imports System.Data.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass

Namespace Root.DAOCore
    Friend MustInherit Class BaseConnectionManager
        Inherits DisposableBase
        Implements IConnectionManager
        Implements IDBProvider


        Private m_connection As DbConnection
        Public Property Connection As DbConnection Implements IConnectionManager.Connection
            Get
                Return m_connection
            End Get
            Set(value As DbConnection)
                m_connection = value

            End Set

        End Property

        Private m_transaction As DbTransaction
        Public Property Transaction As DbTransaction Implements IConnectionManager.Transaction
            Get
                Return m_transaction

            End Get
            Set(value As DbTransaction)
                m_transaction = value

            End Set
        End Property

        ''' <summary>
        ''' When True, disposal leaves Connection and Transaction as they are because another owner
        ''' supplied them; CloseConnection still closes them.
        ''' </summary>
        Protected Property UseExternalConnection As Boolean

        ''' <summary>
        ''' Read through the parent manager on each access; OpenConnection calls CreateConnection on
        ''' it only when no connection is set.
        ''' </summary>
        Friend ReadOnly Property DB As Microsoft.Practices.EnterpriseLibrary.Data.Database Implements IDBProvider.DB
            Get
                Return m_parent.DB

            End Get
        End Property

        Public Sub OpenConnection() Implements IConnectionManager.OpenConnection
            ' An existing connection, for example one supplied from outside, is kept rather than
            ' replaced; only a missing one is created from DB.
            If Connection Is Nothing Then
                Connection = DB.CreateConnection()
            End If
            Connection.Open()
            ' Runs after Open because SET LOCK_TIMEOUT is a session setting and needs an open
            ' session.
            SetLockTimeoutIfNeeded()


        End Sub

        ''' <summary>
        ''' Sets the database lock time out if the configuration contains a value.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SetLockTimeoutIfNeeded()
            ' LockTimeout is Nothing when the SQLLockTimeout setting is missing or equals -1, so
            ' in that case no statement is sent.
            If Not DAOSettings.LockTimeout.HasValue Then Return
            Dim timeOut = DAOSettings.LockTimeout.Value
            Dim builder = CreateCommandBuilder()
            ' With a configured value of 5000 the builder receives SET LOCK_TIMEOUT 5000. The
            ' number is written as raw text, not as a parameter.
            builder.AddRawSQLText("SET LOCK_TIMEOUT ")
            builder.AddRawSQLText(timeOut.ToString())
            Using dbCmd = builder.BuildDbCommand(True)
                ' Executed through the parent manager's execution manager, not through this
                ' instance's own ExecutionManager property.
                DAO.ExecutionManager.ExecuteNonQuery(dbCmd)
            End Using
        End Sub

        Public Sub CloseConnection() Implements IConnectionManager.CloseConnection
            DisposeConnection()
        End Sub

        Public Sub BeginTransaction() Implements IConnectionManager.BeginTransaction
            ' Only one transaction per connection manager is allowed. A second call before commit
            ' or rollback throws DataException.
            If Transaction IsNot Nothing Then Throw New DataException("A transaction has already been initialized.")
            ' Opens only when no connection object exists. A connection that was assigned but not
            ' opened is used as it is.
            If Connection Is Nothing Then OpenConnection()
            Transaction = Connection.BeginTransaction()

        End Sub

        Public Sub RollbackTransaction() Implements IConnectionManager.RollbackTransaction
            ' Needs a transaction from BeginTransaction or from a subclass constructor. With none,
            ' Transaction is Nothing and the call fails.
            Transaction.Rollback()
            ' Clearing Transaction lets BeginTransaction run again on the same connection and
            ' keeps LinkToCommand from attaching a finished transaction.
            DisposeTransaction()
        End Sub

        Public Sub CommitTransaction() Implements IConnectionManager.CommitTransaction
            Transaction.Commit()
            DisposeTransaction()

        End Sub

        Public Sub LinkToCommand(dbCmd As DbCommand) Implements IConnectionManager.LinkToCommand
            dbCmd.Connection = Connection
            ' When no transaction is active, this sets the command's transaction to Nothing, so
            ' the command runs outside any transaction.
            dbCmd.Transaction = Transaction
        End Sub

        Public ReadOnly Property DAO As IDAOManager Implements IConnectionManager.DAO
            Get
                Return m_parent
            End Get
        End Property


        Private m_parent As BaseDAOManager

        Protected Friend Sub New(p_parent As BaseDAOManager)
            MyBase.New()
            m_parent = p_parent
        End Sub

        Protected Overrides Sub DoDispose()
            ' A connection supplied from outside stays open on dispose, and its owner is left to
            ' close it.
            If UseExternalConnection = False Then DisposeConnection()
        End Sub

        Private Sub DisposeTransaction()
            ObjectHelper.DisposeExistingObject(Transaction)
            Transaction = Nothing
        End Sub


        ''' <summary>
        ''' Disconnects the connection and releases any resources associated with it.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub DisposeConnection()
            ' Any failure below is skipped and execution moves to the next statement, so a failed
            ' rollback still lets the connection be closed and cleared.
            On Error Resume Next

            If Transaction IsNot Nothing Then
                ' Uncommitted work is rolled back explicitly before the connection is closed.
                RollbackTransaction()
                DisposeTransaction()

            End If

            ' A manager whose connection was never created, or was already cleared, has nothing
            ' more to release.
            If Connection Is Nothing Then Return
            Connection.Close()
            ObjectHelper.DisposeExistingObject(Connection)
            Connection = Nothing

        End Sub

        Public Function CreateCommandBuilder() As ICommandBuilder Implements IBuilderProvider.CreateCommandBuilder
            Return New DAOCommandBuilder(Me)

        End Function

        Public Function CreateInsertCommandBuilder(tableName As String) As IInsertCommandBuilder Implements IBuilderProvider.CreateInsertCommandBuilder
            Return New DAOInsertCommandBuilder(Me, tableName)
        End Function

        Public Function CreateBulkCopyManager() As SqlClient.SqlBulkCopy Implements IConnectionManager.CreateBulkCopyManager
            ' Bulk copy needs SQL Server types. A connection from another provider makes
            ' DirectCast throw InvalidCastException, while a Nothing transaction gives a bulk copy
            ' that runs outside any transaction.
            Dim conn = DirectCast(Connection, SqlClient.SqlConnection)
            Return New SqlClient.SqlBulkCopy(conn, SqlClient.SqlBulkCopyOptions.Default, DirectCast(Transaction, SqlClient.SqlTransaction))
        End Function


        Private m_executionManager As IExecutionManager
        Public ReadOnly Property ExecutionManager As IExecutionManager Implements IExecutionProvider.ExecutionManager
            Get
                ' Created on first access with this manager passed in, then kept for the life of
                ' this instance.
                If m_executionManager Is Nothing Then m_executionManager = New BaseExecutionManager(Me)
                Return m_executionManager
            End Get
        End Property

        Public Function Execute(sqlBuilder As ICommandBuilder) As Integer Implements IExecutionProvider.Execute
            ' Both Execute overloads and both ExecuteScalar overloads only forward to
            ' ExecutionManager, so execution behaviour is defined there.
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
