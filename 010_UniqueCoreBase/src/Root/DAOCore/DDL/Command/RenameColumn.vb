' Renames one column through the sp_rename system procedure with the COLUMN object type. The old
' name is passed as table.column and the new name on its own, each inside a quoted literal with
' single quotes doubled. Errors are rethrown as a DataException naming the table and showing the
' statement.
Imports System.Data.Common
Imports System.Data

Namespace Root.DAOCore.DDL.Command
Public Class RenameColumn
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

    Public Sub Rename(tableName As String, dataFieldName As String, schemaFieldName As String)
        Dim cb As ICommandBuilder

        cb = CreateBuilder()

        ' Rename("Orders", "Qty", "Quantity") builds EXEC sp_rename
        ' 'Orders.Qty','Quantity','COLUMN'.
        cb.AddRawSQLText("EXEC sp_rename ")
        cb.AddRawSQLText("'" + Replace(tableName, "'", "''") + "." + Replace(dataFieldName, "'", "''") + "'")
        cb.AddRawSQLText(",")
        ' The new name carries no table prefix because sp_rename takes only the new column name
        ' here; a prefix would become part of the name itself.
        cb.AddRawSQLText("'" + Replace(schemaFieldName, "'", "''") + "'")
        cb.AddRawSQLText(",")
        cb.AddRawSQLText("'COLUMN'")

        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Try
                DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New DataException("Error in ApplyDatabaseChanges: " + vbCrLf + "Table: " + tableName + vbCrLf &
                                     "SQL: " + cmd.CommandText + vbCrLf, ex)
            End Try
        End Using
    End Sub
End Class
End Namespace
