' Chooses the report helper for a bill from the configured report separation option. It passes the
' bill history, configuration and currency symbol straight to the chosen helper's constructor.
Imports Unique.CoreBase
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Core.Business.Billing.Report.Settings
Imports Unique.CAIRS.Common.Settings.Billing.ReportConfig
Imports Unique.CAIRS.Core.Business.Billing.Report

Namespace Billing.Report.Builder

#Region "SECTIONS - FACTORIES"

    Friend Class SectionFactory

        Public Shared Function GetSectionHelper(p_billHistory As Common.Helpers.Billing.History, p_main As Config.Main, p_currencySymbol As String) As IBillReportHelper
            ' By_Number gives SeparationByConfiguredItemHelper and Entire_Account gives
            ' SeparationByAccountHelper. Any other option throws an ApplicationException that
            ' names it, so callers never receive Nothing.
            Select Case p_main.MainConfig.ReportSeparationOption
                Case DTO.Table.ReportConfigurationMain.ReportSeparationOption.By_Number
                    Return New SeparationByConfiguredItemHelper(p_billHistory, p_main, p_currencySymbol)
                Case DTO.Table.ReportConfigurationMain.ReportSeparationOption.Entire_Account
                    Return New SeparationByAccountHelper(p_billHistory, p_main, p_currencySymbol)
                Case Else
                    Throw New ApplicationException("Report separation level not implemented:  " & p_main.MainConfig.ReportSeparationOption.ToString)
            End Select
        End Function

    End Class

#End Region

End Namespace
