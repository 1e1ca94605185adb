' Runs real commands through the DAO managers against a SQL Server instance. A plain DAO manager
' opens a connection for each command. A connection manager keeps one open connection together
' with its transaction. Temporary tables live only on the connection that made them, so each test
' sends every step through the same connection manager. The tests cover rollback, commit, commands
' built without a connection running inside the open transaction, and refusal of a second
' transaction.
Imports Unique.CoreBase.Root.DAOCore

''' <summary>
''' Runs against the SQL Server stand-in (stubs/SqlServer, started by CI before the tests).
''' </summary>
Public Class DAOManagerConnectionTests

    Private Const StandIn As String = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false;Database=master"

    <Fact>
    Public Sub ManagerWithoutConnectionOpensOneForTheCommand()
        Dim dao = DAOFactory.CreateSqlServerDAOManager(StandIn)

        Assert.Equal(42, dao.ExecuteScalar(Of Integer)("SELECT 41 + 1"))
    End Sub

    <Fact>
    Public Sub ConnectionManagerSharesItsConnectionAndTransaction()
        Using cnx = DAOFactory.CreateSqlServerConnectionManager(StandIn, ConnectionInitializationBehavior.OpenConnection)
            cnx.Execute("CREATE TABLE #CoreBaseTest (Id int, Name nvarchar(20))")

            cnx.BeginTransaction()
            Dim insert = cnx.CreateInsertCommandBuilder("#CoreBaseTest")
            insert.AddField("Id", 1, DbType.Int32)
            insert.AddField("Name", "Ann", DbType.String)
            Using cmd = insert.BuildDbCommand()
                cnx.ExecutionManager.ExecuteNonQuery(cmd)
            End Using
            ' Rolling back removes the Ann row, but the table was created before the transaction
            ' began and remains, so the count reads 0.
            cnx.RollbackTransaction()
            Assert.Equal(0, cnx.ExecuteScalar(Of Integer)("SELECT COUNT(*) FROM #CoreBaseTest"))

            cnx.BeginTransaction()
            insert.AddField("Id", 2, DbType.Int32)
            insert.AddField("Name", "Bob", DbType.String)
            Using cmd = insert.BuildDbCommand()
                cnx.ExecutionManager.ExecuteNonQuery(cmd)
            End Using
            cnx.CommitTransaction()

            Dim query = cnx.CreateCommandBuilder()
            query.AddSelectAllFromTable("#CoreBaseTest")
            Using cmd = query.BuildDbCommand(True)
                Dim table = cnx.DAO.FillManager.FillDataTable(cmd, "CoreBaseTest")
                ' Only Bob's committed row is left, which the count of 1 and the Name value
                ' confirm.
                Assert.Equal(1, table.Rows.Count)
                Assert.Equal("Bob", table.Rows(0)("Name"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ScalarCommandWithoutConnectionRunsInTheOpenTransaction()
        Using cnx = DAOFactory.CreateSqlServerConnectionManager(StandIn, ConnectionInitializationBehavior.OpenConnection)
            cnx.Execute("CREATE TABLE #CoreBaseCount (Id int)")
            cnx.BeginTransaction()
            cnx.Execute("INSERT INTO #CoreBaseCount (Id) VALUES (1)")

            Dim query = cnx.DAO.CreateCommandBuilder()
            query.AddRawSQLText("SELECT COUNT(*) FROM #CoreBaseCount")
            Using cmd = query.BuildDbCommand(True)
                ' The builder came from the DAO rather than the connection manager, so the command
                ' carries no connection. ExecuteScalar still counts the uncommitted insert, which
                ' shows the command ran on the manager's connection inside its open transaction.
                Assert.Null(cmd.Connection)
                Assert.Equal(1, CInt(cnx.ExecutionManager.ExecuteScalar(cmd)))
            End Using
            cnx.RollbackTransaction()
        End Using
    End Sub

    <Fact>
    Public Sub SecondTransactionOnOneConnectionIsRefused()
        Using cnx = DAOFactory.CreateSqlServerConnectionManager(StandIn, ConnectionInitializationBehavior.BeginTransaction)
            ' The BeginTransaction behaviour opens the connection and starts a transaction when
            ' the manager is created, so asking for another on the same connection throws
            ' DataException.
            Assert.NotNull(cnx.Transaction)
            Assert.Throws(Of DataException)(Sub() cnx.BeginTransaction())
        End Using
    End Sub

End Class
