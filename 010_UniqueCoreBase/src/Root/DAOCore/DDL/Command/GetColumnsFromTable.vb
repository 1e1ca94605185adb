Imports System.Data.Common
Imports System.Data

Namespace Root.DAOCore.DDL.Command
''' <summary>
''' Reads the column layout of a database table into a DataTable.
''' </summary>
Friend Class GetColumnsFromTable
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
    ''' The result comes from a SELECT * on tablename, with the name in brackets (016 has a table "Switch Cards"), and the
    ''' result is named after the table. AddColumnsIfMissing compares only its column names.
    ''' </summary>
    Public Function GetColumns(tablename As String) As DataTable
        Dim fields As DataTable
        Dim cb As ICommandBuilder

        cb = CreateBuilder()
        cb.AddSelectAllFromTable("[" & tablename.Replace("]", "]]") & "]")
        fields = DAOManager.FillManager.FillSchema(cb.BuildDbCommand(True), tablename, False)

        Return fields
    End Function
End Class
End Namespace
