' Creates a database user mapped to the server login of the same name, with dbo as its default
' schema. It builds one CREATE USER statement and runs it through DAOManager.ExecutionManager, and
' failures are rethrown as a DataException with the SQL text.
Imports System.Diagnostics.CodeAnalysis
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Root.DAOCore.DDL.Command

    Public Class CreateDBUserForSQLLogin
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

        ''' <summary>
        ''' The login name is used both as the new user's name and as the login it maps to, e.g. a]b
        ''' yields CREATE USER [a]]b] FOR LOGIN [a]]b] WITH DEFAULT_SCHEMA=[dbo].
        ''' </summary>
        Public Sub Add(ByVal loginName As String)


            Dim sql As ICommandBuilder = CreateBuilder()

            sql.AddRawSQLText("CREATE USER ")
            sql.AddRawSQLText(AddBracketsToText(loginName))
            sql.AddRawSQLText(" FOR LOGIN ")
            sql.AddRawSQLText(AddBracketsToText(loginName))
            sql.AddRawSQLText(" WITH DEFAULT_SCHEMA=[dbo]")

            Using cmd As Common.DbCommand = sql.BuildDbCommand(True)
                Try
                    DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                Catch ex As Exception
                    Throw New DataException("Failed to add database user: " & loginName & vbNewLine &
                                            "SQL text: " & cmd.CommandText, ex)
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Wraps text in brackets after doubling each ], so the server reads the text as one
        ''' identifier.
        ''' </summary>
        Private Function AddBracketsToText(ByVal text As String) As String
            Return "[" & Replace(text, "]", "]]") & "]"
        End Function
    End Class
End Namespace
