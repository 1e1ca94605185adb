' Renames a table through sp_rename, passing the old and new names as quoted literals with single
' quotes doubled. No object type is given, so sp_rename treats the first argument as an object
' name. Failures are rethrown as a DataException that shows both names and the statement.
Imports System.Data.Common

Namespace Root.DAOCore.DDL.Command
Public Class RenameTable
    Inherits DAODataCommand.BaseCommandManager


    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        InitProperties()
    End Sub

    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)

        InitProperties()
    End Sub

    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New(ByVal cnx As IConnectionManager)
        MyBase.New(cnx)

        InitProperties()
    End Sub

    Public Sub New(ByVal manager As IDAOManager)
        MyBase.New(manager)

        InitProperties()
    End Sub

    Private Sub InitProperties()

    End Sub

    Protected Overrides Sub AfterConnectionSet()

    End Sub

    Protected Overrides Sub DoDispose()

    End Sub

    Public Sub Rename(oldTableName As String, newTableName As String)
        Dim cb As ICommandBuilder

        cb = CreateBuilder()

        cb.AddRawSQLText("EXEC sp_rename ")
        ' Rename("Orders", "OrdersOld") builds EXEC sp_rename 'Orders','OrdersOld'.
        cb.AddRawSQLText("'" + Replace(oldTableName, "'", "''") + "'")
        cb.AddRawSQLText(",")
        ' No brackets are added here; a name given in brackets goes to sp_rename inside the
        ' literal as it stands.
        cb.AddRawSQLText("'" + Replace(newTableName, "'", "''") + "'")

        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Try
                DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New DataException("Failed to rename the table: " + oldTableName + vbCrLf & "to " + newTableName + vbCrLf &
                "SQL command text:" + vbCrLf +
                cmd.CommandText, ex)
            End Try
        End Using
    End Sub
End Class
End Namespace
