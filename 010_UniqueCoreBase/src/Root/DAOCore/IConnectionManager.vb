' Declares a connection manager that holds a DbConnection and a DbTransaction. It opens and closes
' the connection; begins, commits or rolls back the transaction; links DbCommands; and creates
' SqlBulkCopy instances. It inherits IDisposable, IBuilderProvider and IExecutionProvider, so
' builders and execution come from the same object as the connection.
' IDAOManager.CreateConnectionManager takes a ConnectionInitializationBehavior to choose how the
' manager starts.
Imports System.Data.Common

Namespace Root.DAOCore

    ''' <summary>
    ''' Only the first three members have distinct values: InitializeOnly = 0, OpenConnection = 1
    ''' and BeginTransaction = 2. Every alias below equals one of them. For example, Lazy and
    ''' ManuallyInitialized both equal 1, so comparisons and Select Case cannot tell them from
    ''' OpenConnection.
    ''' </summary>
    Public Enum ConnectionInitializationBehavior
        InitializeOnly
        OpenConnection
        BeginTransaction
        ' Other names the code uses for the same behaviors.
        None = InitializeOnly
        ManualOpen = InitializeOnly
        FromConfig = InitializeOnly
        OpenImmediately = OpenConnection
        OpenOnCreate = OpenConnection
        OpenNewConnection = OpenConnection
        OpenImplicitConnection = OpenConnection
        OpenWithNoTransaction = OpenConnection
        TransactionNotNeeded = OpenConnection
        DoNotRequireTransaction = OpenConnection
        ConnectionIsOpenNextCommand = OpenConnection
        InitializeForQueryUsage = OpenConnection
        InitializeForUpdateUsage = OpenConnection
        Lazy = OpenConnection
        ManuallyInitialized = OpenConnection
        OpenTransaction = BeginTransaction
        OpenWithTransaction = BeginTransaction
        OpenAndBeginTransaction = BeginTransaction
        NewConnectionAndTranscation = BeginTransaction
        InitConnectionAndTransaction = BeginTransaction
        BeginAndCommitTransaction = BeginTransaction
        BeginGlobalTransactionOnOpen = BeginTransaction
        Explicit = BeginTransaction
    End Enum

    'The ConnectionManager should be the hub for creating commands
    Public Interface IConnectionManager
        Inherits System.IDisposable
        Inherits IBuilderProvider
        Inherits IExecutionProvider


        Property Connection As DbConnection
        Property Transaction As DbTransaction
        Sub OpenConnection()
        Sub CloseConnection()
        Sub BeginTransaction()
        Sub RollbackTransaction()
        Sub CommitTransaction()

        ReadOnly Property DAO As IDAOManager
        Sub LinkToCommand(ByVal dbCmd As System.Data.Common.DbCommand)
        Function CreateBulkCopyManager() As SqlClient.SqlBulkCopy

    End Interface
End Namespace
