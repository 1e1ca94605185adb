' Runs database commands for the DAO layer: non-query, reader and scalar calls on raw commands,
' plus generic insert, update, delete, load and paging operations on DTO types, which it hands to
' DAODataCommand helpers. Each raw command runs either connected or disconnected. Connected means
' it uses the connection set on the command, or the connection and transaction borrowed from the
' connection manager. Disconnected means it opens a connection for that one call and clears it
' from the command afterwards. Execution and reader creation go through DbCancel. The constructor
' used decides whether a connection manager exists for commands to join.
Imports System.Data.Common
Imports Microsoft.Practices.EnterpriseLibrary.Data.Sql
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Meta.Process
Imports Unique.Utilities
Imports Unique.Utilities.Search

Namespace Root.DAOCore
    Class BaseExecutionManager
        Implements IExecutionManager

        ''' <summary>
        ''' The same provider object fills several of these fields, so each field is a different
        ''' interface view of one underlying manager.
        ''' </summary>
        Private m_dbProvider As IDBProvider
        Private m_connectionManager As IConnectionManager
        Private m_daoManager As IDAOManager
        Private m_buildProvider As IBuilderProvider

        ''' <summary>
        ''' Built from a connection manager, raw commands without a connection and every DTO
        ''' operation that calls SetExistingConnection join that manager's connection and
        ''' transaction. The DAO manager and command builders come from it as well.
        ''' </summary>
        Friend Sub New(p_dbProvider As BaseConnectionManager)

            m_dbProvider = p_dbProvider
            m_connectionManager = p_dbProvider
            m_daoManager = p_dbProvider.DAO
            m_buildProvider = m_connectionManager

        End Sub

        ''' <summary>
        ''' Built from a DAO manager, m_connectionManager stays Nothing. Raw commands without a
        ''' connection therefore always run disconnected, and SetExistingConnection does nothing.
        ''' </summary>
        Friend Sub New(p_dbProvider As BaseDAOManager)

            m_dbProvider = p_dbProvider
            m_daoManager = p_dbProvider
            m_buildProvider = m_daoManager

        End Sub

        Private ReadOnly Property DB As Microsoft.Practices.EnterpriseLibrary.Data.Database
            Get
                Return m_dbProvider.DB
            End Get
        End Property

#Region " EXECUTESQL "

        ''' <summary>
        ''' Function Allows fast execution of Update/Create Commands for the Database
        ''' </summary>
        ''' <param name="dataCommand">Command to be executed that returns no result set</param>
        ''' <returns>number of affected rows by this command</returns>
        ''' <remarks></remarks>
        Public Function ExecuteNonQuery(dataCommand As DbCommand) As Integer Implements IExecutionManager.ExecuteNonQuery

            ' Only a command that has no connection is given the manager's connection. A command
            ' that already carries its own connection keeps it, even when a connection manager
            ' exists.
            If dataCommand.Connection Is Nothing Then

                If m_connectionManager Is Nothing OrElse m_connectionManager.Connection Is Nothing Then
                    'no connection manager for disconnected request...(fine)

                Else
                    ' The manager's transaction is attached together with its connection, so the
                    ' statement takes part in the manager's unit of work.
                    Dim cnx = m_connectionManager.Connection
                    dataCommand.Connection = cnx
                    dataCommand.Transaction = m_connectionManager.Transaction
                End If


            End If


            ' This is checked again after the borrowing step. It is still Nothing only when
            ' neither the command nor a connection manager supplied a connection.
            If dataCommand.Connection Is Nothing Then
                Return ExecuteNonQueryDisconnected(dataCommand)
            Else
                Return ExecuteNonQueryConnected(dataCommand)
            End If


        End Function

        ''' <summary>
        ''' Manages the execution of a query
        ''' </summary>
        ''' <param name="sqlBuilder"></param>
        ''' <returns>number of affected rows by this command</returns>
        ''' <remarks></remarks>
        Public Function ExecuteNonQuery(sqlBuilder As ICommandBuilder) As Integer Implements IExecutionManager.ExecuteNonQuery

            ' CREATE A DATAMANAGER COMMAND
            Using strCMD As DbCommand = sqlBuilder.BuildDbCommand(True)
                ' The built command is disposed by the Using block after execution. The row count
                ' is returned before that disposal happens.
                Return ExecuteNonQuery(strCMD)
            End Using

        End Function

        ''' <summary>
        ''' Opens a connection and a transaction for this single statement, and commits only when
        ''' execution returns normally. If execution throws, the transaction is disposed
        ''' uncommitted, which rolls the statement back.
        ''' </summary>
        Private Function ExecuteNonQueryDisconnected(dataCommand As DbCommand) As Integer

            ' Create and open connection
            Using cnx As DbConnection = DB.CreateConnection
                cnx.Open()

                dataCommand.Connection = cnx

                ' Begin transaction
                Using trx As DbTransaction = cnx.BeginTransaction
                    dataCommand.Transaction = trx

                    Try
                        ' Perform execution command
                        Dim intRecords As Integer = ExecuteNonQueryConnected(dataCommand)
                        trx.Commit()
                        Return intRecords
                    Finally
                        ' Clearing these keeps the caller's command from holding a connection and
                        ' transaction that are about to be disposed. A later call with the same
                        ' command is then treated as disconnected again.
                        dataCommand.Connection = Nothing
                        dataCommand.Transaction = Nothing
                    End Try
                End Using

            End Using

        End Function

        Private Function ExecuteNonQueryConnected(dataCommand As DbCommand) As Integer
            ' Every connected non-query passes through DbCancel rather than calling
            ' dataCommand.ExecuteNonQuery directly.
            Return DbCancel.ExecuteNonQuery(dataCommand)
        End Function
#End Region


#Region " EXECUTESQLREADER "

        ''' <summary>
        ''' executes the given SQLCommand and returns the result set in a DataReader object.
        ''' </summary>
        ''' <param name="dataCommand">reference to a valid DbCommand that contains a Select method SQL Statement</param>
        ''' <returns>returns a datareader object</returns>
        ''' <remarks></remarks>
        Public Function ExecuteReader(dataCommand As DbCommand) As DbDataReader Implements IExecutionManager.ExecuteReader
            ' Unlike ExecuteNonQuery and ExecuteScalar, the reader path never borrows the
            ' connection manager's connection. A command without its own connection always runs
            ' disconnected here.
            If dataCommand.Connection Is Nothing Then
                ' Disconnected Environment
                Return ExecuteReaderDisconnected(dataCommand)
            Else
                ' Check connection
                Dim reader As DbDataReader = Nothing
                ' A closed connection is opened here and bound to the reader through
                ' CommandBehavior.CloseConnection, so disposing the reader also closes the
                ' connection.
                If dataCommand.Connection.State = ConnectionState.Closed Then
                    Try
                        ' Open connection
                        dataCommand.Connection.Open()

                        ' The command is registered with DbCancel before it executes. The Finally
                        ' below clears that registration on both success and failure.
                        DbCancel.SetCommand(dataCommand)

                        ' return reader
                        reader = dataCommand.ExecuteReader(CommandBehavior.CloseConnection)
                        Return reader

                    Catch ex As Exception
                        ' Close connection if error occurred
                        If dataCommand.Connection.State = ConnectionState.Open Then
                            ' If execution fails after the open succeeded, the connection is
                            ' closed here so it is not left open with no reader to close it.
                            dataCommand.Connection.Close()
                        End If
                        Throw ex

                    Finally
                        ' This runs before the reader reaches the caller. If clearing throws, the
                        ' reader is disposed and the exception replaces the return value.
                        ClearCommandOrCloseReader(reader)


                    End Try

                Else

                    ' The connection is already open and belongs to the caller, so the reader is
                    ' opened without CloseConnection. The connection stays open after the reader
                    ' is closed.
                    Try

                        DbCancel.SetCommand(dataCommand)
                        reader = dataCommand.ExecuteReader()
                        Return reader

                    Finally

                        ClearCommandOrCloseReader(reader)


                    End Try

                End If


            End If

        End Function

        ''' <summary>
        ''' The connection is not in a Using block because the returned reader has to outlive this
        ''' method. CloseConnection ties the connection's lifetime to the reader, so the caller must
        ''' dispose the reader to release it.
        ''' </summary>
        Private Function ExecuteReaderDisconnected(dataCommand As DbCommand) As DbDataReader

            'Opens up a new database connection and closes it when done

            ' Create and open connection
            Dim cnx As DbConnection = DB.CreateConnection
            cnx.Open()

            ' Execute reader
            Dim reader As DbDataReader = Nothing
            Try
                ' On success the command keeps cnx as its connection while the reader uses it.
                ' Only the failure path resets it.
                dataCommand.Connection = cnx

                DbCancel.SetCommand(dataCommand)

                reader = dataCommand.ExecuteReader(CommandBehavior.CloseConnection)
                Return reader

            Catch ex As Exception
                ' On failure the connection is disposed and detached from the command. The error
                ' is then wrapped in a DataException that keeps the original as its inner
                ' exception.
                ObjectHelper.DisposeExistingObject(cnx)
                dataCommand.Connection = Nothing
                Throw New DataException(ex.Message, ex)

            Finally
                ClearCommandOrCloseReader(reader)

            End Try

        End Function

        ''' <summary>
        ''' Clears the cancel registration; when that reports a pending cancel, the reader just
        ''' opened is closed before the error goes on, so it is not lost open.
        ''' </summary>
        Private Shared Sub ClearCommandOrCloseReader(reader As DbDataReader)
            ' The Throw sits inside a Finally block of the callers, so an exception raised here
            ' replaces any exception already propagating from execution.
            Try
                DbCancel.ClearCommand()
            Catch
                If reader IsNot Nothing Then reader.Dispose()
                Throw
            End Try
        End Sub


#End Region

#Region " EXECUTESCALAR "

        ''' <summary>
        ''' Function Executes a SqlCommand that returns a single value. 
        ''' </summary>
        ''' <param name="dataCommand">Command to be executed that returns a single value (typically sum/max/count)</param>
        ''' <returns>the first column of the first row of the result</returns>
        ''' <remarks></remarks>
        Public Function ExecuteScalar(dataCommand As DbCommand) As Object Implements IExecutionManager.ExecuteScalar
            ' This mirrors ExecuteNonQuery: the manager's connection and transaction are used only
            ' when the command has none of its own.
            If dataCommand.Connection Is Nothing AndAlso m_connectionManager IsNot Nothing AndAlso m_connectionManager.Connection IsNot Nothing Then
                dataCommand.Connection = m_connectionManager.Connection
                dataCommand.Transaction = m_connectionManager.Transaction
            End If

            ' Check connection
            If dataCommand.Connection Is Nothing Then
                ' Disconnected Environment
                Return ExecuteScalarDisconnected(dataCommand)
            Else
                ' Connected Environment
                Return ExecuteScalarConnected(dataCommand)
            End If
        End Function

        Public Function ExecuteScalar(sqlBuilder As ICommandBuilder) As Object Implements IExecutionManager.ExecuteScalar

            ' CREATE A DATAMANAGER COMMAND
            Using strCMD As DbCommand = sqlBuilder.BuildDbCommand(True)
                Return ExecuteScalar(strCMD)
            End Using

        End Function

        ''' <summary>
        ''' Unlike the disconnected non-query, no transaction is opened here. The temporary
        ''' connection is detached from the command again in the Finally before the connection is
        ''' disposed.
        ''' </summary>
        Private Function ExecuteScalarDisconnected(dataCommand As DbCommand) As Object
            ' Create and open connection
            Using cnx As DbConnection = DB.CreateConnection
                cnx.Open()

                ' Set connection
                dataCommand.Connection = cnx

                ' Execute scalar
                Try
                    Return ExecuteScalarConnected(dataCommand)
                Finally
                    ' Reset Connection
                    dataCommand.Connection = Nothing
                End Try
            End Using
        End Function

        Private Function ExecuteScalarConnected(dataCommand As DbCommand) As Object
            Return DbCancel.ExecuteScalar(dataCommand)
        End Function

#End Region


        ''' <summary>
        ''' Gives a DAO command object the shared connection manager so it can run on the manager's
        ''' connection. This is skipped when there is no manager, which happens when the class was
        ''' built from a DAO manager.
        ''' </summary>
        Private Sub SetExistingConnection(cmd As DAODataCommand.BaseCommandManager)

            '[REF:WPF20170106 - [Select] returns 3 separate Sql Connections to complete in Widget Query Demo #1166]
            If m_connectionManager IsNot Nothing Then
                cmd.ConnectionManager = m_connectionManager
            End If

        End Sub

#Region " IExecutionManager Members "
        ''' <summary>
        ''' DynamicManagedQuery is created without SetExistingConnection, so this call,
        ''' SelectReader, GetDTOFieldList and GetDTOTableName never receive the connection manager.
        ''' </summary>
        Public Function SelectAll(Of DTOType As {New, IDTOBase})(sqlBuilder As ICommandBuilder) As System.Collections.Generic.List(Of DTOType) Implements IExecutionManager.SelectAll

            Dim cmd As New DynamicManagedQuery(Of DTOType)
            Return cmd.SelectAll(sqlBuilder)

        End Function

        Public Function SelectReader(Of DTOType As {New, IDTOBase})(sqlBuilder As ICommandBuilder) As DAODataCommand.LoadByCriteriaReadManager(Of DTOType) Implements IExecutionManager.SelectReader
            Return New DAODataCommand.LoadByCriteriaReadManager(Of DTOType)(sqlBuilder)
        End Function

        ''' <summary>
        ''' Each DTO operation below follows the same order. It creates a Standard command over
        ''' m_daoManager, joins the shared connection, runs the operation, and disposes the command
        ''' when the Using block ends.
        ''' </summary>
        Public Sub Delete(Of DTOType As {New, IDTOBase})(dto As DTOType) Implements IExecutionManager.Delete

            Using workCmd As New DAODataCommand.StandardDelete(Of DTOType)(m_daoManager)

                SetExistingConnection(workCmd)
                workCmd.Delete(dto)

            End Using

        End Sub

        Public Sub Insert(Of DTOType As {New, IDTOBase})(dto As DTOType) Implements IExecutionManager.Insert

            Using workCmd As New DAODataCommand.StandardInsert(Of DTOType)(m_daoManager)

                SetExistingConnection(workCmd)
                workCmd.Insert(dto)

            End Using

        End Sub

        Public Sub Update(Of DTOType As {New, IDTOBase})(dto As DTOType) Implements IExecutionManager.Update

            Using workCmd As New DAODataCommand.StandardUpdate(Of DTOType)(m_daoManager)

                SetExistingConnection(workCmd)
                workCmd.Update(dto)

            End Using

        End Sub

        ''' <summary>
        ''' Both the new and the old DTO are forwarded to StandardUpdate; the old copy is passed
        ''' alongside the new values.
        ''' </summary>
        Public Sub Update(Of DTOType As {New, IDTOBase})(dtoNew As DTOType, dtoOld As DTOType) Implements IExecutionManager.Update

            Using workCmd As New DAODataCommand.StandardUpdate(Of DTOType)(m_daoManager)

                SetExistingConnection(workCmd)
                workCmd.Update(dtoNew, dtoOld)

            End Using

        End Sub

        Public Function ForceLoadByGUID(Of DTOType As {New, IDTOBase})(recordGuid As System.Guid) As DTOType Implements IExecutionManager.ForceLoadByGUID

            Using workCmd As New DAODataCommand.StandardLoadSingle(Of DTOType)(m_daoManager, Nothing)

                SetExistingConnection(workCmd)

                Return workCmd.ForceLoadDataByGuid(recordGuid)

            End Using

        End Function

        Public Function SelectByCriteria(Of DTOType As {New, IDTOBase})(queryInfo As DAODataCommand.ArgsBaseQueryInfo) As System.Collections.Generic.List(Of DTOType) Implements IExecutionManager.SelectByCriteria

            Using workCmd As New DAODataCommand.StandardLoadByCriteria(Of DTOType)(m_daoManager, queryInfo)

                SetExistingConnection(workCmd)

                Return workCmd.LoadAll()

            End Using

        End Function

        ''' <summary>
        ''' The caller's Group replaces SearchGroup as a whole, so the plain constructor is enough
        ''' here.
        ''' </summary>
        Public Function SelectByCriteria(Of DTOType As {New, IDTOBase})(searchCriteria As Group) As List(Of DTOType) Implements IExecutionManager.SelectByCriteria

            Dim queryInfo As New DAODataCommand.ArgsBaseQueryInfo
            queryInfo.SearchGroup = searchCriteria

            Using workCmd As New DAODataCommand.StandardLoadByCriteria(Of DTOType)(m_daoManager, queryInfo)

                SetExistingConnection(workCmd)

                Return workCmd.LoadAll()

            End Using

        End Function

        Public Function SelectByCriteria(Of DTOType As {New, IDTOBase})(searchItem As Item) As List(Of DTOType) Implements IExecutionManager.SelectByCriteria

            ' NewWithLists is used because the next line adds straight into SearchGroup.Items,
            ' which relies on that list already existing.
            Dim queryInfo As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
            queryInfo.SearchGroup.Items.Add(searchItem)

            Using workCmd As New DAODataCommand.StandardLoadByCriteria(Of DTOType)(m_daoManager, queryInfo)

                SetExistingConnection(workCmd)

                Return workCmd.LoadAll()

            End Using

        End Function

        Public Function SelectByRelatedGUID(Of DTOType As {New, IDTOBase})(recordGuid As System.Guid, RelatedGUIDFieldName As String) As System.Collections.Generic.List(Of DTOType) Implements IExecutionManager.SelectByRelatedGUID

            Using workCmd As New DAODataCommand.StandardLoadByRelatedGuid(Of DTOType)(m_daoManager, Nothing)

                SetExistingConnection(workCmd)

                ' The field name has to be set before LoadAll, because LoadAll takes only the GUID
                ' value to match against that field.
                workCmd.SearchGuidFieldName = RelatedGUIDFieldName

                Return workCmd.LoadAll(recordGuid)

            End Using

        End Function

        Public Function TryLoadByGUID(Of DTOType As {New, IDTOBase})(recordGuid As System.Guid) As DTOType Implements IExecutionManager.TryLoadByGUID

            Using workCmd As New DAODataCommand.StandardLoadSingle(Of DTOType)(m_daoManager, Nothing)

                SetExistingConnection(workCmd)

                Return workCmd.TryLoadDataByGuid(recordGuid)

            End Using

        End Function

        Public Function TryLoadByGUID(Of DTOType As {New, IDTOBase})(recordGuid As System.Guid, ByRef returnDTO As DTOType) As Boolean Implements IExecutionManager.TryLoadByGUID

            Using workCmd As New DAODataCommand.StandardLoadSingle(Of DTOType)(m_daoManager, Nothing)

                SetExistingConnection(workCmd)

                Return workCmd.TryLoadDataByGuid(recordGuid, returnDTO)

            End Using

        End Function

        Public Function PageByCriteria(Of DTOType As {New, IDTOBase})(pageNumber As Integer, pageSize As Integer, queryInfo As DAODataCommand.ArgsBaseQueryInfo) As List(Of DTOType) Implements IExecutionManager.PageByCriteria

            Using workCmd As New DAODataCommand.StandardPagedQuery(Of DTOType)(m_daoManager, queryInfo)

                ' PageSize is set before LoadPagedData, so the page number is read against this
                ' size.
                workCmd.PageSize = pageSize

                SetExistingConnection(workCmd)

                Return workCmd.LoadPagedData(pageNumber)

            End Using

        End Function


        Public Function PageByCriteria(Of DTOType As {New, IDTOBase})(pageNumber As Integer, pageSize As Integer, searchCriteria As Group) As List(Of DTOType) Implements IExecutionManager.PageByCriteria

            Dim queryInfo As New DAODataCommand.ArgsBaseQueryInfo()
            queryInfo.SearchGroup = searchCriteria

            Using workCmd As New DAODataCommand.StandardPagedQuery(Of DTOType)(m_daoManager, queryInfo)

                workCmd.PageSize = pageSize

                SetExistingConnection(workCmd)

                Return workCmd.LoadPagedData(pageNumber)

            End Using

        End Function

        Public Function PageByCriteria(Of DTOType As {New, IDTOBase})(pageNumber As Integer, pageSize As Integer, searchItem As Item) As List(Of DTOType) Implements IExecutionManager.PageByCriteria

            Dim queryInfo As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
            queryInfo.SearchGroup.Items.Add(searchItem)

            Using workCmd As New DAODataCommand.StandardPagedQuery(Of DTOType)(m_daoManager, queryInfo)

                workCmd.PageSize = pageSize

                SetExistingConnection(workCmd)

                Return workCmd.LoadPagedData(pageNumber)

            End Using

        End Function

        Public Function GetDTOFieldList(Of DTOType As {New, IDTOBase})() As List(Of DAODataCommand.ISelectField) Implements IExecutionManager.GetDTOFieldList

            Dim cmd As New DynamicManagedQuery(Of DTOType)
            Return cmd.GetDefaultSelectList()

        End Function

        ''' <summary>
        ''' When throwErrorOnFailure is False, a missing name comes back as Nothing or an empty
        ''' string instead of raising an exception.
        ''' </summary>
        Public Function GetDTOTableName(Of DTOType As {New, IDTOBase})(throwErrorOnFailure As Boolean) As String Implements IExecutionManager.GetDTOTableName

            Dim cmd As New DynamicManagedQuery(Of DTOType)
            Dim tableName As String = cmd.TableOrViewName

            If throwErrorOnFailure AndAlso String.IsNullOrEmpty(tableName) Then
                Throw New ApplicationException("Table Name is missing from DTOType")
            End If

            Return tableName

        End Function

        ''' <summary>
        ''' Builders come from whichever provider the constructor stored: the connection manager in
        ''' one case and the DAO manager in the other.
        ''' </summary>
        Private Function CreateCommandBuilder() As ICommandBuilder
            Return m_buildProvider.CreateCommandBuilder
        End Function

        ''' <summary>
        ''' Manages the execution of a query
        ''' </summary>
        ''' <param name="sqlBuilder">SQLCommand to be executed (update or insert)</param>
        ''' <returns>number of affected rows by this command</returns>
        ''' <remarks>Done to ensure that all actions are done the same way</remarks>
        Public Function Execute(sqlBuilder As ICommandBuilder) As Integer Implements IExecutionManager.Execute
            Return ExecuteNonQuery(sqlBuilder)
        End Function

        Public Function Execute(sqlText As String, ParamArray queryParams() As String) As Integer Implements IExecutionManager.Execute

            Dim sqlBuilder As ICommandBuilder = CreateCommandBuilder()

            ' The SQL text and its string arguments go to the builder together, and the builder
            ' decides how the arguments enter the command.
            sqlBuilder.Append(sqlText, queryParams)
            Return ExecuteNonQuery(sqlBuilder)

        End Function

        Public Function ExecuteScalar(Of T)(sqlBuilder As ICommandBuilder) As T Implements IExecutionManager.ExecuteScalar

            Dim objReturn As Object = ExecuteScalar(sqlBuilder)

            ' A missing row and an SQL NULL both return Nothing, which is default(T). For T =
            ' Integer a NULL result therefore reads as 0, while for Integer? it reads as Nothing.
            If objReturn Is Nothing OrElse objReturn Is System.DBNull.Value Then
                Return Nothing
            Else
                Dim newType As Type = GetType(T)
                ' Convert.ChangeType cannot target Nullable(Of T), so nullable targets are
                ' converted to their underlying type first. For example, with T = Integer? and a
                ' Long scalar of 5, underType is Integer, ChangeType yields Integer 5, and CType
                ' wraps it as Integer?. A value that does not implement IConvertible makes
                ' ChangeType throw.
                Dim underType = Nullable.GetUnderlyingType(newType)
                Return CType(Convert.ChangeType(objReturn, If(underType, newType)), T)
            End If

        End Function

        Public Function ExecuteScalar(Of T)(sqlText As String, ParamArray queryParams() As String) As T Implements IExecutionManager.ExecuteScalar

            Dim sqlBuilder As ICommandBuilder = CreateCommandBuilder()
            sqlBuilder.Append(sqlText, queryParams)
            Return ExecuteScalar(Of T)(sqlBuilder)

        End Function

#End Region

    End Class
End Namespace
