''' <summary>
''' Contract for forms that react to a report action click, given sender and arguments.
''' </summary>
Public Interface IGlobalReportForm
    Sub ReportActionClicked(ByVal sender As Object, ByVal e As Unique.CAIRS.WPF.Areas.Reporting.ReportActionArgs)
End Interface
