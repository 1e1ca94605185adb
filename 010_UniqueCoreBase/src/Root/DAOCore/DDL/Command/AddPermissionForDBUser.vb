' Adds a database user to one database role per permission. Add walks the user's DBPermissions
' and, for each one, builds and runs one sp_addrolemember call through CreateBuilder and
' DAOManager.ExecutionManager. The class keeps no state of its own, so its setup, connection and
' dispose hooks are empty.
Imports System.Data.Common
Imports System.Diagnostics.CodeAnalysis
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command
    Public Class AddPermissionForDBUser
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
        ''' An empty DBPermissions list executes nothing. A failure throws out of the loop, so later
        ''' permissions are not attempted.
        ''' </summary>
        Public Sub Add(ByVal dbUser As DatabaseUser)


            Dim sql As ICommandBuilder = CreateBuilder()

            For Each dbPerm As DatabaseUser.EnumDBPermission In dbUser.DBPermissions
                'Exec sp_addrolemember 'db_datareader', 'Unique.CoreBase'
                sql.AddRawSQLText("EXEC sp_addrolemember ")
                sql.AddRawSQLText("'" & dbPerm.ToString & "'")
                ' Single quotes in the user name are doubled so the name stays inside its literal,
                ' e.g. a'b becomes 'a''b'.
                sql.AddRawSQLText(",'" & Replace(dbUser.Name, "'", "''") & "'")

                Using cmd As DbCommand = sql.BuildDbCommand(True)
                    Try
                        DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                    Catch ex As Exception
                        Throw New DataException("Failed to add database role membership for user: " & dbUser.Name & vbNewLine &
                                                "SQL text: " & cmd.CommandText, ex)
                    End Try
                End Using
            Next

        End Sub

    End Class
End Namespace
