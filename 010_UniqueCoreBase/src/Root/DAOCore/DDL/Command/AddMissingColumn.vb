' Adds one column to an existing table with ALTER TABLE ... ADD, taking the column's SQL
' definition from SQLFldDefinition. AddColumnsIfMissing calls it once for each DataColumn that the
' database table lacks, passing the DataTable's TableName unchanged.
Imports System.Data
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command
Friend Class AddMissingColumn
    Inherits DAODataCommand.BaseCommandManager

    Private m_cmdGetSQLFldDefinition As SQLFldDefinition

    ''' <summary>
    '''   Initializes a new instance of the <see cref="AddMissingColumn" /> class.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitProperties()
    End Sub

    ''' <summary>
    '''   Initializes a new instance of the <see cref="AddMissingColumn" /> class.
    ''' </summary>
    Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)

        InitProperties()
    End Sub

    ''' <summary>
    '''   Initializes a new instance of the <see cref="AddMissingColumn" /> class.
    ''' </summary>
    Public Sub New(ByVal cnx As IConnectionManager)
        MyBase.New(cnx)

        InitProperties()
    End Sub

    Public Sub New(ByVal manager As IDAOManager)
        MyBase.New(manager)

        InitProperties()
    End Sub

    Private Sub InitProperties()
        ' The definition helper is built without command arguments or a connection; this command
        ' only asks it for definition text.
        m_cmdGetSQLFldDefinition = New SQLFldDefinition()
    End Sub

    Protected Overrides Sub AfterConnectionSet()

    End Sub

    Protected Overrides Sub DoDispose()

    End Sub

    Public Sub AddColumn(tablename As String, dcol As DataColumn)
        Dim cb As ICommandBuilder

        cb = CreateBuilder()
        cb.AddRawSQLText("ALTER TABLE ")
        cb.AddRawSQLText(tablename)
        cb.AddRawSQLText(" ADD ")
        ' False is the same flag CreateTable passes, so a column added later is declared the way
        ' it would have been at creation; AlterColumn passes True instead.
        cb.AddRawSQLText(m_cmdGetSQLFldDefinition.GetDefinition(dcol, False))

        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Try
                DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
            Catch ex As Exception
                ' The caller sees which column and table failed plus the exact statement, with the
                ' server error as the inner exception.
                Throw New DataException("Failed to add column " + dcol.ColumnName + " to table " + tablename + vbCrLf &
                                        "Query String: " + cmd.CommandText, ex)
            End Try
        End Using
    End Sub
End Class
End Namespace
