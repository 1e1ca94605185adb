' Creates a new database from just a name, by running a single CREATE DATABASE statement built
' with CreateBuilder through DAOManager.ExecutionManager. The class has no state, so its hooks are
' empty.
Imports System.Runtime
Imports System.Diagnostics.CodeAnalysis
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Root.DAOCore.DDL.Command
    Public Class CreateEmptyDatabase
        Inherits BaseCommandManager


        Public Sub New()
            InitProperties()
        End Sub
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub
        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.new(cnx)
            InitProperties()
        End Sub
        Public Sub New(ByVal manager As IDAOManager)
            MyBase.new(manager)
            InitProperties()
        End Sub

        Private Sub InitProperties()
        End Sub

        Protected Overrides Sub AfterConnectionSet()
        End Sub

        Protected Overrides Sub DoDispose()
        End Sub

        Public Sub Create(ByVal databaseName As String)
            Dim sql As ICommandBuilder = CreateBuilder()

            ' The name is passed as a format argument, not as the format string, so braces in it
            ' are kept literally. Closing brackets are doubled, e.g. x]y gives CREATE DATABASE
            ' [x]]y].
            sql.AddRawSQLText(String.Format("CREATE DATABASE [{0}]", Replace(databaseName, "]", "]]")))

            Using cmd As Common.DbCommand = sql.BuildDbCommand(True)
                Try
                    DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                Catch ex As Exception
                    ' The wrapped exception keeps the SQL text, so the exact statement sent can be
                    ' seen.
                    Throw New DataException("Failed to create new database: " & databaseName & vbNewLine &
                                            "SQL text: " & cmd.CommandText, ex)
                End Try
            End Using

        End Sub

    End Class
End Namespace
