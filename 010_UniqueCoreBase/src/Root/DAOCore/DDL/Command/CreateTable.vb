Option Strict On
Option Explicit On
Imports System.Data
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DDL.Component
Imports Unique.Utilities

Namespace Root.DAOCore.DDL.Command
''' <summary>
''' Creates a database table from the column layout of a DataTable.
''' </summary>
Public Class CreateTable
    Inherits DAODataCommand.BaseCommandManager

    Private m_cmdGetSQLFldDefinition As SQLFldDefinition

    ''' <summary>
    '''   Initializes a new instance of the <see cref="CreateTable" /> class.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitProperties()
    End Sub

    ''' <summary>
    '''   Initializes a new instance of the <see cref="CreateTable" /> class.
    ''' </summary>
    Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)

        InitProperties()
    End Sub

    ''' <summary>
    '''   Initializes a new instance of the <see cref="CreateTable" /> class.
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

    End Sub

    ''' <summary>
    ''' TableName is written in brackets (016 has a table "Switch Cards"). Column definitions follow the order of dtCreate.Columns and
    ''' are requested with False, as in AddMissingColumn, so columns added later are declared the
    ''' same way. A DataTable with no columns gives "CREATE TABLE x ()", which the server rejects;
    ''' this surfaces as a DataException.
    ''' </summary>
    Public Sub Create(dtCreate As DataTable)
        Dim cb As ICommandBuilder
        Dim bAddComma As Boolean

        cb = CreateBuilder()

        cb.AddRawSQLText("CREATE TABLE ")
        cb.AddRawSQLText("[" & dtCreate.TableName.Replace("]", "]]") & "]")
        cb.AddRawSQLText(" (")

        bAddComma = False

        For Each dcol As DataColumn In dtCreate.Columns
            ' A comma goes before every definition except the first.
            If (bAddComma) Then

                cb.AddCommaToSQLText()
            End If

            cb.AddRawSQLText(m_cmdGetSQLFldDefinition.GetDefinition(dcol, False))
            bAddComma = True
        Next

        cb.AddRawSQLText(")")

        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Try
                DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
            Catch ex As Exception
                Throw New DataException("Failed to create table, " + dtCreate.TableName + vbCrLf &
                                        "Query String: " + cmd.CommandText, ex)
            End Try
        End Using
    End Sub

End Class
End Namespace
