Imports Unique.CAIRS.WPF.Areas.Reporting
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Meta.Def
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' Global (custom) reports in a list form: a report picked in the menu's report group runs into
''' the form's grid in place of the list (m_treeGlobalReport), as GlobalReportControl runs one in a
''' details form; Return to primary brings the list back. While a report shows, the row handlers of
''' the derived forms read the record from the report's row (m_treeGlobalReport IsNot Nothing).
''' </summary>
Partial Public Class CAIRSMenuTreeForm
    Implements IGlobalReportForm

    ''' <summary>The tree of the report shown in the grid; Nothing while the list shows.</summary>
    Protected WithEvents m_treeGlobalReport As UniqueGridTreeController

    ''' <summary>Runs a picked report (GenerateReport) or goes back to the list (ReturnToPrimary); other actions are the report list's own.</summary>
    Public Overridable Sub ReportActionClicked(ByVal sender As Object, ByVal e As ReportActionArgs) Implements IGlobalReportForm.ReportActionClicked
        If e Is Nothing Then Exit Sub
        Try
            If e.Action = Action.GenerateReport Then
                If e.Report Is Nothing Then Exit Sub
                ShowGlobalReport(e.Report)
            ElseIf e.Action = Action.ReturnToPrimary Then
                CloseGlobalReport()
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the report for this form's menu (the report, the menu key and the Menu category) and
    ''' shows its rows in the grid in place of the list.
    ''' </summary>
    Protected Overridable Sub ShowGlobalReport(ByVal report As Unique.Meta.Report.Report)
        Dim modelKeys As List(Of UniqueModelStateItem) = ApplicationData.MetaHelper.BuildGenerateReportModelItemList(report, MetaMenuKey, SystemMetadataCategory.Menu)
        DisposeGlobalReportTree()
        DisposeTreeControllerBase()
        Dim caption As String = If(String.IsNullOrEmpty(report.Caption), If(m_Settings.Caption, Me.Text), report.Caption)
        m_treeGlobalReport = New UniqueGridTreeController(grdPickList.UltraGrid, New UniqueActionSet(ApplicationData.MetaHelper.GenerateReportActionKey, Nothing, Nothing, Nothing, Nothing, caption))
        m_treeGlobalReport.UseSearchOnDemand = True
        GridSearchControl1.InitControl(m_treeGlobalReport)
        m_treeGlobalReport.LoadDataAsync(modelKeys)
    End Sub

    ''' <summary>Drops the report shown and loads the form's list again.</summary>
    Protected Overridable Sub CloseGlobalReport()
        If m_treeGlobalReport Is Nothing Then Exit Sub
        DisposeGlobalReportTree()
        InitForm()
    End Sub

    Private Sub DisposeGlobalReportTree()
        If m_treeGlobalReport Is Nothing Then Exit Sub
        m_treeGlobalReport.Dispose()
        m_treeGlobalReport = Nothing
    End Sub

    Private Sub m_treeGlobalReport_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeGlobalReport.AfterDataLoaded
        SetActionsAndViews(True, False)
    End Sub

    Private Sub m_treeGlobalReport_LoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeGlobalReport.LoadDataFailed
        If e.Handled Then Exit Sub
        e.Handled = True
        grdPickList.ClearGridContents("An error occurred while running the report: " & e.Exception.Message, True)
    End Sub

End Class
