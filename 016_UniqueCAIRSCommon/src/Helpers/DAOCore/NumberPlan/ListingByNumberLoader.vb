' Loads all columns of the number plan listing rows that match a directory number into a
' DataTable. Both constructors call InitCommand so the command exists before LoadTable sets its
' one parameter and fills a table named after the schema table.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema


Namespace Helpers.DAOCore.NumberPlan
Public Class ListingByNumberLoader
    Inherits BaseSchemaCommand(Of NumberPlanListing)

    Public Sub New()
        MyBase.New()
        Me.InitCommand()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
        Me.InitCommand()
    End Sub

#Region "Public Methods"

    Public Function LoadTable(ByVal directoryNumber As String) As DataTable
        m_dbCommand.Parameters(0).Value = directoryNumber
        Return DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableName, False, False)
    End Function

#End Region

#Region "Overrides"

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
        sqlBuilder.AddSelectClause()
        ' Selecting all columns means the returned DataTable follows the table's current layout.
        sqlBuilder.AddRawSQLText(" * ")

        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText(Sch.TableName)

        sqlBuilder.AddWhereClause()
        sqlBuilder.AddSQLExpression(Sch.Fn(NumberPlanListing.Fields.Directory_Number, False), "=", String.Empty, DbType.String)
    End Sub

#End Region

End Class
End Namespace
