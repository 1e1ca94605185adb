' Reports whether a base table with a given name exists by running a one-row query on
' INFORMATION_SCHEMA.tables. Unlike the other commands, it derives from BaseCommand. The query and
' its parameters are prepared when the instance is built, and each Exists call only sets the name
' value and runs the prepared command again.
Imports System.Data.Common
Imports System.Data
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command
Public Class TableExists
    Inherits DAODataCommand.BaseCommand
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

    ''' <summary>
    ''' Every constructor ends here, so the command is prepared before Exists can be called.
    ''' </summary>
    Private Shadows Sub InitProperties()
        InitCommand()
    End Sub

    Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddTopClause(1)
        sqlBuilder.AddRawSQLText("TABLE_NAME")

        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText("INFORMATION_SCHEMA.tables")

        sqlBuilder.AddWhereClause()
        ' The value given here is a placeholder that Exists overwrites through Parameters(0),
        ' which relies on this expression being added before the TABLE_TYPE one.
        sqlBuilder.AddSQLExpression("TABLE_NAME", "=", String.Empty, DbType.String)
        sqlBuilder.AddAndClause()
        ' Restricting the query to BASE TABLE means a view with the requested name does not count
        ' as a table.
        sqlBuilder.AddSQLExpression("TABLE_TYPE", "=", "BASE TABLE", DbType.String)
    End Sub

    Public Function Exists(ByVal tableName As String) As Boolean
        m_dbCommand.Parameters(0).Value = tableName

        Dim result As Object
        result = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)

        ' ExecuteScalar gives back Nothing when no row matches, so Nothing means the table is
        ' absent; TOP 1 keeps the query to at most one row.
        Return (Not result Is Nothing)
    End Function
End Class
End Namespace
