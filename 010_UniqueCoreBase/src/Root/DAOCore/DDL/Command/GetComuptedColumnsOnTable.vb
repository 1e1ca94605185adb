' Lists the names of a table's computed columns by querying sys.computed_Columns for the table's
' object id. DeleteComputedColumnsOnTable uses the list to drop those columns. The reader is read
' to the end and closed within the call, so it does not stay open on the connection afterwards.
Imports System.Data.Common

Namespace Root.DAOCore.DDL.Command
Friend Class GetComuptedColumnsOnTable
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

    Public Function GetColumnNames(tableName As String) As List(Of String)
        ' The list is created before the query and returned as is, so the caller gets an empty
        ' list, never Nothing, when no rows match.
        Dim result As List(Of String) = New List(Of String)()

        Dim cb As ICommandBuilder = CreateBuilder()
        cb.AddSelectClause()
        cb.AddRawSQLText("name")
        cb.AddFromClause()
        cb.AddRawSQLText("sys.computed_Columns")
        cb.AddWhereClause()
        ' OBJECT_ID resolves the name, bracketed or not, to an id. For an unknown table it yields
        ' NULL, the comparison matches nothing and the result is empty.
        cb.AddRawSQLText("object_id = OBJECT_ID('")
        ' Quotes are doubled because the name sits inside a string literal.
        cb.AddRawSQLText(Replace(tableName, "'", "''"))
        cb.AddRawSQLText("')")

        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Dim reader As DbDataReader = Nothing
            Dim nameOrdinal As Integer

            Try
                reader = DAOManager.ExecutionManager.ExecuteReader(cmd)
                ' The ordinal is looked up once, and each row is then read by position.
                nameOrdinal = reader.GetOrdinal("name")

                While (reader.Read())
                    result.Add(reader.GetString(nameOrdinal))
                End While

            Catch ex As Exception
                ' Any failure, whether running the query or reading a row, is rethrown with the
                ' table name and the query text.
                Throw New DataException("Failed to load computed columns on the table, " + tableName + vbCrLf &
                                        "Query text: " + cmd.CommandText, ex)
            Finally
                ' reader is still Nothing if ExecuteReader itself failed, and in that case Close
                ' is skipped.
                If reader IsNot Nothing Then
                    reader.Close()
                End If
            End Try
        End Using

        Return result
    End Function
End Class
End Namespace
