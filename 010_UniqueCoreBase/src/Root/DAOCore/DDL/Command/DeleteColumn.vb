' Drops one column with ALTER TABLE ... DROP COLUMN. Both the table name and the column name are
' first passed through NameUtilities.AddBracketsIfNameContainsSpaces, so callers such as
' DeleteComputedColumnsOnTable can pass plain names. No state is kept between calls.
Imports System.Data.Common
Imports Unique.Utilities

Namespace Root.DAOCore.DDL.Command
Public Class DeleteColumn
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

    Public Sub Delete(tableName As String, dataFieldName As String)
        Dim cb As ICommandBuilder
        Dim fldUtility = New NameUtilities()

        cb = CreateBuilder()

        ' The adjusted names replace the parameters, so the error message below reports the table
        ' name in its adjusted form.
        tableName = fldUtility.AddBracketsIfNameContainsSpaces(tableName)
        dataFieldName = fldUtility.AddBracketsIfNameContainsSpaces(dataFieldName)
        cb.AddRawSQLText("ALTER TABLE ")
        cb.AddRawSQLText(tableName)
        cb.AddRawSQLText(" DROP COLUMN ")
        cb.AddRawSQLText(dataFieldName)

        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Try
                DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
            Catch ex As Exception
                ' The message begins "Error in ApplyDatabaseChanges", the same text RenameColumn
                ' uses. It carries the table name and the full statement, with the server error as
                ' the inner exception.
                Throw New DataException("Error in ApplyDatabaseChanges: " + vbCrLf + "Table: " + tableName + vbCrLf &
                                        "SQL: " + cmd.CommandText + vbCrLf, ex)
            End Try
        End Using
    End Sub
End Class
End Namespace
