Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' A menu form that runs report templates. The upper grid lists the templates (the actions' list
''' key). Its Generate Report action (the report results key) loads the selected template (the
''' actions' select key), runs the report with the template in its model (m_modelLoadedReport,
''' the template DataSet under the template table's name, the results under "DataSet") and shows
''' the results in grdReportResults. A derived form shapes the results (GenerateReport_LoadGrid)
''' and their export (ExportForm_DoExport).
''' </summary>
Public Class CAIRSMenuReportForm
    Inherits CAIRSMenuForm

    Protected WithEvents grdReportTemplates As GridControl
    Protected WithEvents grdReportResults As GridControl
    Private m_splitter As SplitContainer

    Private m_reportActions As IActionBasic
    Private m_schReport As Unique.CAIRS.Common.Schema.BillingReportTemplate
    Private m_templateTree As UniqueGridTreeController

    ''' <summary>The action that lists a report's results (run with the template in its model).</summary>
    Protected m_actionListReportResults As String
    ''' <summary>The last report run: the template and its results; Nothing before a run.</summary>
    Protected m_modelLoadedReport As ModelState
    ''' <summary>The grid an export writes (the results grid).</summary>
    Protected m_gridToExport As UltraGrid

    Protected Sub New()
        MyBase.New()
        CreateControls()
    End Sub

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs, ByVal reportActions As IActionBasic, ByVal listReportResultsKey As String, ByVal schReport As Unique.CAIRS.Common.Schema.BillingReportTemplate)
        MyBase.New(e)
        m_reportActions = reportActions
        m_actionListReportResults = listReportResultsKey
        m_schReport = schReport
        CreateControls()
    End Sub

    Private Sub CreateControls()
        grdReportTemplates = New GridControl With {.Name = "grdReportTemplates", .Dock = DockStyle.Fill}
        grdReportResults = New GridControl With {.Name = "grdReportResults", .Dock = DockStyle.Fill}
        m_splitter = New SplitContainer With {.Name = "splitReport", .Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal}
        m_splitter.Panel1.Controls.Add(grdReportTemplates)
        m_splitter.Panel2.Controls.Add(grdReportResults)
        Me.Controls.Add(m_splitter)
        m_gridToExport = grdReportResults.UltraGrid
    End Sub

    ''' <summary>The report template schema (its table name keys the template in the report's model).</summary>
    Protected ReadOnly Property SchReport As Unique.CAIRS.Common.Schema.BillingReportTemplate
        Get
            Return m_schReport
        End Get
    End Property

    ''' <summary>The template row of the last report run; Nothing before a run.</summary>
    Protected ReadOnly Property LoadedSettingsDataRow As DataRow
        Get
            If m_modelLoadedReport Is Nothing OrElse m_schReport Is Nothing Then Return Nothing
            Dim ds As DataSet = TryCast(m_modelLoadedReport.HashTable(m_schReport.TableName), DataSet)
            If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return Nothing
            Return ds.Tables(0).Rows(0)
        End Get
    End Property

#Region "Templates and actions"

    Public Overrides Sub LoadData()
        MyBase.LoadData()
        If m_reportActions Is Nothing Then Exit Sub
        If m_templateTree IsNot Nothing Then m_templateTree.Dispose()
        m_templateTree = New UniqueGridTreeController(grdReportTemplates.UltraGrid, New UniqueActionSet(m_reportActions.ListKey, Nothing, Nothing, Nothing, Nothing, Me.Text))
        m_templateTree.LoadData()
    End Sub

    Public Overrides Sub SetDefaultActions()
        SetAction(m_actionListReportResults, True, -1, "Generate Report")
    End Sub

    Public Overrides Sub DoAction(ByVal actionKey As String)
        If Not String.IsNullOrEmpty(actionKey) AndAlso actionKey = m_actionListReportResults Then
            GenerateReport()
        Else
            MyBase.DoAction(actionKey)
        End If
    End Sub

    Public Overrides Function GetUltraGrid() As UltraGrid
        Return grdReportResults.UltraGrid
    End Function

#End Region

#Region "Generate report"

    ''' <summary>Runs the report of the selected template and shows its results.</summary>
    Public Sub GenerateReport()
        Dim templateGuid As Guid = SelectedTemplateGuid()
        If templateGuid = Guid.Empty Then
            DisplayMessage.ShowMessage("Select a report first.", MsgBoxStyle.Information)
            Exit Sub
        End If
        If Not GenerateReport_BeforeLoad() Then Exit Sub

        Dim modelTemplate As New ModelState(m_reportActions.SelectKey)
        modelTemplate.HashTable("GUID") = templateGuid
        If Not WinController.TransferControl(modelTemplate, Me) Then Exit Sub

        Dim modelReport As New ModelState(m_actionListReportResults)
        modelReport.HashTable(m_schReport.TableName) = modelTemplate.HashTable("DataSet")
        If Not WinController.TransferControl(modelReport, Me) Then Exit Sub

        m_modelLoadedReport = modelReport
        GenerateReport_LoadGrid(modelReport)
    End Sub

    ''' <summary>Before a run: clears the last results. False stops the run.</summary>
    Protected Overridable Function GenerateReport_BeforeLoad() As Boolean
        m_modelLoadedReport = Nothing
        grdReportResults.ClearGridContents()
        Return True
    End Function

    ''' <summary>Shows the results of a run (its "DataSet").</summary>
    Protected Overridable Sub GenerateReport_LoadGrid(ByVal modelReport As ModelState)
        Dim ds As DataSet = TryCast(modelReport.HashTable("DataSet"), DataSet)
        If ds Is Nothing Then
            grdReportResults.ClearGridContents()
        Else
            grdReportResults.InitControl(ds)
        End If
    End Sub

    Private Function SelectedTemplateGuid() As Guid
        Dim grid As UltraGrid = grdReportTemplates.UltraGrid
        Dim row As UltraGridRow = If(grid.Selected.Rows.Count > 0, grid.Selected.Rows(0), grid.ActiveRow)
        If row Is Nothing OrElse Not row.Band.Columns.Exists("GUID") Then Return Guid.Empty
        Return GuidHelper.ObjectToGuid(row.Cells("GUID").Value)
    End Function

#End Region

#Region "Export"

    ''' <summary>The export manager for the report: captioned with the loaded report's name (else the form's).</summary>
    Protected Function ExportForm_DoExport_GetExportManager(ByVal whichFormat As ExportFormat, ByVal p_exportOption As Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption, Optional ByVal rowCount As Integer = 0) As ControlUtilities.Export.ExportManager
        If Not Me(whichFormat) Then Return Nothing
        Dim caption As String = Me.Text
        Dim settings As DataRow = LoadedSettingsDataRow
        If settings IsNot Nothing AndAlso settings.Table.Columns.Contains(Unique.DTO.Table.BaseReportTemplate.Fields.Report_Name.ToString) Then
            Dim reportName As String = StringManip.ObjectToString(settings(Unique.DTO.Table.BaseReportTemplate.Fields.Report_Name.ToString))
            If Not String.IsNullOrEmpty(reportName) Then caption = reportName
        End If
        Return New ControlUtilities.Export.ExportManager(caption, p_exportOption)
    End Function

#End Region

End Class
