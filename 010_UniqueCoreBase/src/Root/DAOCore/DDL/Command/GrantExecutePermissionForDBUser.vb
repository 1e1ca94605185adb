' Grants a database user permission to execute, database-wide, by running one GRANT EXECUTE TO
' statement built with CreateBuilder through DAOManager.ExecutionManager. A failure is rethrown as
' a DataException holding the SQL text.
Imports System.Data.Common
Imports System.Diagnostics.CodeAnalysis
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Root.DAOCore.DDL.Command
    Public Class GrantExecutePermissionForDBUser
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

        Public Sub Grant(ByVal dbUser As String)


            Dim sql As ICommandBuilder = CreateBuilder()

            sql.AddRawSQLText("GRANT EXECUTE TO ")
            ' The name is appended exactly as given, so the caller must pass it in a form the
            ' server reads as one principal name, bracketed if it needs it.
            sql.AddRawSQLText(dbUser)

            Using cmd As DbCommand = sql.BuildDbCommand(True)
                Try
                    DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                Catch ex As Exception
                    Throw New DataException("Failed to grant EXECUTE permission for user: " & dbUser & vbNewLine &
                                            "SQL text: " & cmd.CommandText, ex)
                End Try
            End Using

        End Sub

    End Class
End Namespace
