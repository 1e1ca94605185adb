Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' The rows of a report window (FrmReportListMain): the records the window's list action returns
''' for the criteria the window passes (LoadList), in a read-only list under the report's banner.
''' </summary>
Public Class FrmReportListDetail
    Inherits FrmGenericEditDetails

    Private ReadOnly m_reportSettings As FrmReportListMain.ReportSettings
    Private ReadOnly m_grid As GridControl
    Private m_treeController As UniqueGridTreeController

    Public Sub New(ByVal reportSettings As FrmReportListMain.ReportSettings)
        MyBase.New(New Unique.CAIRS.Common.Actions.Building, Nothing, False)
        m_reportSettings = reportSettings
        m_grid = New GridControl With {.Name = "grdReport", .Dock = DockStyle.Fill}
        Me.Controls.Add(m_grid)
        If reportSettings IsNot Nothing Then Me.Text = reportSettings.CaptionPrefix & " Report"
    End Sub

    ''' <summary>Loads the report's rows for the criteria; False when the load failed (the error is shown).</summary>
    Public Function LoadList(ByVal customParameters As List(Of Unique.Utilities.UniqueModelStateItem)) As Boolean
        If m_treeController IsNot Nothing Then m_treeController.Dispose()
        Dim caption As String = If(m_reportSettings Is Nothing, Nothing, m_reportSettings.CaptionPrefix & " Report")
        Dim actions As New UniqueActionSet(New Unique.CAIRS.Common.Actions.Building, caption)
        If m_reportSettings IsNot Nothing Then actions.ImageForBanner = m_reportSettings.BannerImage
        m_treeController = New UniqueGridTreeController(m_grid.UltraGrid, actions)
        Return m_treeController.LoadData(customParameters)
    End Function

End Class
