' Drops one table with DROP TABLE. The name is first passed through
' NameUtilities.AddBracketsIfNameContainsSpaces, so plain names can be given. Any failure,
' including a table that is not there, is rethrown as a DataException naming the table and showing
' the statement. Unlike DeleteConstraintOrIndex, no error message is treated as success.
Imports System.Data.Common
Imports Unique.Utilities

Namespace Root.DAOCore.DDL.Command
Public Class DeleteTable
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

    Public Sub Delete(tableName As String)
        Dim cb As ICommandBuilder
        Dim fldUtility = New NameUtilities()

        cb = CreateBuilder()
        ' The adjusted name is the one that appears both in the statement and in the error
        ' message.
        tableName = fldUtility.AddBracketsIfNameContainsSpaces(tableName)
        cb.AddRawSQLText("DROP TABLE ")
        cb.AddRawSQLText(tableName)

        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Try
                DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New DataException("Failed to delete the table: " + tableName + vbCrLf & "SQL command text:" + vbCrLf +
                cmd.CommandText, ex)
            End Try
        End Using
    End Sub
End Class
End Namespace
