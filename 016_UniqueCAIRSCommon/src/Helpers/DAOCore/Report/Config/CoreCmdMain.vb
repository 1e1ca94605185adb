' Three internal commands that load report configuration data by one GUID: the main configuration
' row, the billing report header rows and the billing report body rows. Each selects every column
' with a single GUID filter, fills a DataTable and wraps it in its matching table class. Only the
' main command filters on its own GUID column; header and body filter on the
' ReportConfigurationGUID field shared by configuration sections, so they return the sections of
' the given configuration.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Table.Report.Config
Imports Unique.CoreBase.Root.DAOCore

Namespace Helpers.DAOCore.Report.Config

    ''' <summary>
    ''' Takes only ArgsBaseDataCommand, so callers must always supply the data command arguments.
    ''' </summary>
    Friend Class CoreCmdMain
        Inherits BaseSchemaCommand(Of ReportConfigurationMain)

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText("*")
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)

            sqlBuilder.AddWhereClause()
            ' This is the only parameter added, which is why LoadByGuid can address it as
            ' Parameters(0); adding another expression before it would shift that index.
            sqlBuilder.AddSQLExpression(Sch.Fn(ReportConfigurationMain.Fields.GUID), "=", Guid.Empty, DbType.Guid)
        End Sub

        ''' <summary>
        ''' The resulting DataTable is handed straight to Main, which decides how to read zero or
        ''' more rows.
        ''' </summary>
        Public Function LoadByGuid(configGuid As Guid) As Main
            m_dbCommand.Parameters(0).Value = configGuid
            Dim table As DataTable = Me.DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableName, False, False)

            Dim result As New Main(table)
            Return result
        End Function
    End Class

    Friend Class CoreCmdBillingReportHeader
        Inherits BaseSchemaCommand(Of BillingReportConfigurationHeaderRow)

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText("*")
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)

            sqlBuilder.AddWhereClause()
            ' Sch.FnBase resolves a field from the base section definition, linking header rows to
            ' their parent configuration.
            sqlBuilder.AddSQLExpression(Sch.FnBase(BaseReportConfigurationSection.BaseFields.ReportConfigurationGUID), "=", Guid.Empty, DbType.Guid)
        End Sub

        Public Function LoadByGuid(configGuid As Guid) As BillingReportHeaderRow
            m_dbCommand.Parameters(0).Value = configGuid
            Dim table As DataTable = Me.DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableName, False, False)

            Dim result As BillingReportHeaderRow = New BillingReportHeaderRow(table)
            Return result
        End Function
    End Class

    Friend Class CoreCmdBillingReportBody
        Inherits BaseSchemaCommand(Of BillingReportConfigurationSection)

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As CoreBase.Root.DAOCore.ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText("*")
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Sch.TableName)

            sqlBuilder.AddWhereClause()
            ' Same filter as the header command, applied to the body table, so one configuration
            ' GUID loads all its body rows.
            sqlBuilder.AddSQLExpression(Sch.FnBase(BaseReportConfigurationSection.BaseFields.ReportConfigurationGUID), "=", Guid.Empty, DbType.Guid)
        End Sub

        ''' <summary>
        ''' Parameter 0 holds the configuration GUID, the single parameter built above.
        ''' </summary>
        Public Function LoadByGuid(configGuid As Guid) As BillingReportBody
            m_dbCommand.Parameters(0).Value = configGuid
            Dim table As DataTable = Me.DAOManager.FillManager.FillDataTable(m_dbCommand, Sch.TableName, False, False)

            Dim result As BillingReportBody = New BillingReportBody(table)
            Return result
        End Function

    End Class


End Namespace
