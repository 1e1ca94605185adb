' Changes the growth step of one database file with ALTER DATABASE ... MODIFY FILE. The file is
' identified by its logical name inside an N'...' literal, and the growth value is appended as
' text followed by KB. The command holds no state, so its hooks are empty and each Change call
' builds a fresh statement.
Imports System.Data.Common

Namespace Root.DAOCore.DDL.Command
Public Class ChangeFileAutogrowth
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

    ''' <summary>
    ''' autogrowthValue is a string appended verbatim, and the default "10240" gives FILEGROWTH =
    ''' 10240KB, the same step AddFileToGroup uses. For example, Change("[Sales]", "Sales_Data3",
    ''' "20480") runs ALTER DATABASE [Sales] MODIFY FILE (NAME = N'Sales_Data3', FILEGROWTH =
    ''' 20480KB).
    ''' </summary>
    Public Sub Change(ByVal databaseName As String, ByVal fileName As String, Optional ByVal autogrowthValue As String = "10240")
        Dim cb As ICommandBuilder

        cb = CreateBuilder()

        cb.AddRawSQLText("ALTER DATABASE ")
        cb.AddRawSQLText(databaseName)
        cb.AddRawSQLText(" MODIFY FILE (")
        cb.AddRawSQLText("NAME = N'")
        ' Quotes in the logical name are doubled to keep the literal intact; databaseName is
        ' inserted unchanged.
        cb.AddRawSQLText(Replace(fileName, "'", "''"))
        cb.AddRawSQLText("', FILEGROWTH = ")
        cb.AddRawSQLText(autogrowthValue)
        cb.AddRawSQLText("KB)")

        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Try
                DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New DataException("Failed to alter the autogrowth for file: " + fileName + vbCrLf &
                                        "SQL Text: " + cmd.CommandText, ex)
            End Try
        End Using
    End Sub

End Class
End Namespace
