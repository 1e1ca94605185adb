Imports Unique.CAIRS.Common.Helpers.DAOCore.Report.Config
Imports Unique.CAIRS.Common.Helpers.Table.Report.Config
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities

Namespace Billing.Report.Config.Command

    ''' <summary>
    ''' Loads a saved billing report configuration by its GUID: the main, header and body tables
    ''' through the common template loader, and the sub-reports the configuration combines. The
    ''' commands are kept for later loads until the object is disposed.
    ''' </summary>
    Public Class LoadByGuid
        Inherits Utilities.BaseClass.DisposableBase

        Private m_loader As Loader
        Private m_cmdCombined As CombinedItemsOfMaster

        Public Function LoadConfiguration(ByVal configGuid As Guid) As Main
            If m_loader Is Nothing Then
                m_loader = New Loader()
                m_cmdCombined = New CombinedItemsOfMaster(m_loader.BaseDataCommandArgs)
            End If

            ' The template loader throws when the configuration GUID has no main record.
            Dim template As BillingReportTemplateData = m_loader.LoadBillingReportTemplate(configGuid)
            Dim combined As New CombinedItem(m_cmdCombined.LoadTable(configGuid))
            Return New Main(template.Main, template.Header, template.Body, combined)
        End Function

        Protected Overrides Sub DoDispose()
            ObjectHelper.DisposeExistingObject(m_cmdCombined)
            m_cmdCombined = Nothing
            ObjectHelper.DisposeExistingObject(m_loader)
            m_loader = Nothing
        End Sub

        ''' <summary>
        ''' The combined-report rows whose master is the GUID passed to LoadTable.
        ''' </summary>
        Private Class CombinedItemsOfMaster
            Inherits DataLoaderByGUID(Of Common.Schema.ReportConfigurationCombined)

            Public Sub New(ByVal e As ArgsBaseDataCommand)
                MyBase.New(e)
            End Sub

            Protected Overrides ReadOnly Property FnSearchGuid As String
                Get
                    Return Sch.Fn(Common.Schema.ReportConfigurationCombined.Fields.MasterReportConfigurationGUID)
                End Get
            End Property
        End Class
    End Class

    ''' <summary>
    ''' Loads the billing report configurations chosen by a criterion.
    ''' </summary>
    Public Class LoadByCriteria

        ''' <summary>
        ''' Every configuration flagged Generate_For_Portal, each loaded whole (header, body and
        ''' sub-reports), in report name order.
        ''' </summary>
        Public Function LoadListForPortal() As List(Of Main)
            Dim result As New List(Of Main)
            Dim configGuids As New List(Of Guid)

            Using cmd As New MainRecordsForPortal
                Dim helper As New Common.Helpers.Table.Report.Config.Main(cmd.LoadTable())
                For Each values In helper.GetAllRowValues().OrderBy(Function(x) x.ReportName)
                    configGuids.Add(values.GUID)
                Next
            End Using

            Using loader As New LoadByGuid
                For Each configGuid In configGuids
                    result.Add(loader.LoadConfiguration(configGuid))
                Next
            End Using
            Return result
        End Function

        Private Class MainRecordsForPortal
            Inherits DataLoaderAllRecords(Of Common.Schema.ReportConfigurationMain)

            Protected Overrides Sub AddWhere(sqlBuilder As ICommandBuilder)
                sqlBuilder.AddWhereClause()
                sqlBuilder.AddSQLExpression(Sch.Fn(Common.Schema.ReportConfigurationMain.Fields.Generate_For_Portal), "=", True, DbType.Boolean)
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Loads the standard billing report templates that the Deliver Bills process generates as
    ''' files for the subscriber portal: those whose Portal_Generation_Option is not Do_Not_Export.
    ''' </summary>
    Public Class StandardReportForPortal
        Inherits DataLoaderAllRecords(Of Common.Schema.BillingReportTemplate)

        Public Function LoadAll() As Common.Helpers.Billing.ReportTemplate
            Return New Common.Helpers.Billing.ReportTemplate(Sch, LoadTable())
        End Function

        Protected Overrides Sub AddWhere(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.FnAdditional(Common.Schema.BillingReportTemplate.AdditionalFields.Portal_Generation_Option, False), "<>", CByte(DTO.Table.BaseReportTemplate.ExportFileType.Do_Not_Export), DbType.Byte)
        End Sub
    End Class

End Namespace
