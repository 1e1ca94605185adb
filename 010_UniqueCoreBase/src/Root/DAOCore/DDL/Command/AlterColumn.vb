' Changes an existing column's definition with ALTER TABLE ... ALTER COLUMN, where the column text
' comes from SQLFldDefinition built from a DataColumn. The table name is inserted as given, so a
' name that needs brackets must arrive already bracketed. Any server error is rethrown as a
' DataException with the statement attached.
Imports System.Data.Common
Imports System.Data
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command
Public Class AlterColumn
    Inherits DAODataCommand.BaseCommandManager


    Dim m_cmdGetSQLFldDefinition As SQLFldDefinition

    ''' <summary>
    '''   Initializes a new instance of the <see cref="AlterColumn" /> class.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitProperties()
    End Sub

    ''' <summary>
    '''   Initializes a new instance of the <see cref="AlterColumn" /> class.
    ''' </summary>
    Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)

        InitProperties()
    End Sub

    ''' <summary>
    '''   Initializes a new instance of the <see cref="AlterColumn" /> class.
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
        m_cmdGetSQLFldDefinition = New SQLFldDefinition()
    End Sub

    Protected Overrides Sub AfterConnectionSet()

    End Sub

    Protected Overrides Sub DoDispose()
        ' Clearing the reference drops the definition helper, the only state this command holds.
        m_cmdGetSQLFldDefinition = Nothing
    End Sub

    Public Sub Alter(tableName As String, dcSchema As DataColumn)
        Dim cb As ICommandBuilder

        cb = CreateBuilder()

        cb.AddRawSQLText("ALTER TABLE ")
        cb.AddRawSQLText(tableName)
        cb.AddRawSQLText(" ALTER COLUMN ")
        ' True is passed here while CreateTable and AddMissingColumn pass False, so the text
        ' produced for ALTER COLUMN can differ from the text used when the column was first
        ' declared.
        cb.AddRawSQLText(m_cmdGetSQLFldDefinition.GetDefinition(dcSchema, True))

        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Try
                DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New DataException("Failed to alter column " + dcSchema.ColumnName + " to table " + tableName + vbCrLf &
                                        "Query String: " + cmd.CommandText, ex)
            End Try
        End Using

    End Sub
End Class
End Namespace
