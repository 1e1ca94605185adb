' Creates a SQL Server login with a password, default database and us_english language, with
' password expiration and policy checks turned off. Create builds one CREATE LOGIN statement and
' runs it through DAOManager.ExecutionManager. It treats an already existing login as done rather
' than as an error.
Imports System.Data.Common
Imports System.Runtime
Imports System.Diagnostics.CodeAnalysis
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Root.DAOCore.DDL.Command

    Public Class CreateSQLLogin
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
        ''' defaultDatabase is master unless given. Both it and the login name are bracketed with
        ''' each ] doubled.
        ''' </summary>
        Public Sub Create(ByVal loginName As String, ByVal password As String, Optional ByVal defaultDatabase As String = "master")

            Dim sql As ICommandBuilder = CreateBuilder()

            sql.AddRawSQLText("CREATE LOGIN ")
            sql.AddRawSQLText(AddBracketsToText(loginName))
            sql.AddRawSQLText(" WITH PASSWORD=")
            ' The password is a quoted literal with single quotes doubled, e.g. p'w becomes
            ' 'p''w'.
            sql.AddRawSQLText("'" & Replace(password, "'", "''") & "'")
            sql.AddRawSQLText(", DEFAULT_DATABASE=")
            sql.AddRawSQLText(AddBracketsToText(defaultDatabase))
            sql.AddRawSQLText(", DEFAULT_LANGUAGE=[us_english], CHECK_EXPIRATION=OFF, CHECK_POLICY=OFF")

            Using cmd As DbCommand = sql.BuildDbCommand(True)
                Try
                    DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                Catch ex As Exception
                    ' Only an exception whose message equals this text exactly, with the login
                    ' name as passed, is skipped; any other failure is rethrown.
                    If ex.Message = ("The server principal '" & loginName & "' already exists.") Then
                        Return 'skip it
                    End If
                    Throw New DataException("Failed to create new SQL login: " & loginName, ex)
                End Try
            End Using
        End Sub


        Private Function AddBracketsToText(ByVal text As String) As String
            Return "[" & Replace(text, "]", "]]") & "]"
        End Function
    End Class
End Namespace
