''' <summary>
''' Host that receives report action clicks with only the action arguments and no sender.
''' </summary>
Public Interface IReportHost
    Sub ReportActionClicked(ByVal e As Unique.CAIRS.WPF.Areas.Reporting.ReportActionArgs)
End Interface
