' Builds the custom report as an Excel file from the results of commands that already ran on the
' shared action manager. The run step searches that manager's completed commands for the template
' selection and the data load. It wraps the template's state in a Template and passes it, with the
' loaded data, to one of two GenerateReport overloads. Both overloads set up an exporter from
' system settings, record a temporary .xls path on the action manager, and write one export item
' per data table, so the path stays on the manager for whoever reads it after this command.
Namespace CustomReport.CoreCommand.ExportData
Friend Class GenerateReportExcelFile

    Inherits CoreBase.Root.CommandBase

    'Variables
    Private m_reportBuilder As ReportBuilder
    ''' <summary>
    ''' Shared with the other commands of the run: its completed-command list is the input here and
    ''' its ReportFileName is the output. DoDispose disposes it as well.
    ''' </summary>
    Private m_actionManager As ReportBuilder.ReportActionManager

    'Constructors
    Public Sub New( _
        ByVal p_reportBuilder As ReportBuilder, _
        ByVal p_actionManager As ReportBuilder.ReportActionManager, _
        ByVal p_currencySymbol As String)
        m_reportBuilder = p_reportBuilder
        m_actionManager = p_actionManager
        Me.CurrencySymbol = p_currencySymbol
    End Sub

    'Methods
    Protected Overrides Sub PerformActionNow_RunCommand()
        Dim lstCommand As List(Of CoreBase.Root.Interfaces.ICommandBase) = m_actionManager.LstCompletedCommands
        Dim cmdSelectTemplate As CoreBase.Root.Interfaces.ICommandBase = Nothing
        Dim cmdLoadData As CoreBase.Root.Interfaces.ICommandBase = Nothing
        ' If several commands of one kind completed, each later one in the list overwrites the
        ' earlier, so the last match wins.
        For Each cmd As CoreBase.Root.Interfaces.ICommandBase In lstCommand
            If TypeOf cmd Is SelectTemplateCommand Then
                cmdSelectTemplate = cmd
            ElseIf TypeOf cmd Is LoadReportDataCommandBase Then
                cmdLoadData = cmd
            End If
        Next

        ' Both prerequisite commands must have completed before this one runs; otherwise the run
        ' stops here with the given message.
        If cmdSelectTemplate Is Nothing Then Throw New NullReferenceException("Failed to load template for related report.")
        If cmdLoadData Is Nothing Then Throw New NullReferenceException("Failed to load data for related report.")

        Dim objTemplate As New Template(cmdSelectTemplate.ModelState)
        ' The single table under "ReturnData" is checked first; only when that key is absent is
        ' "ReturnSet" read as a list of tables.
        If cmdLoadData.ModelState.HashTable.ContainsKey("ReturnData") = True Then
            Dim objTable As Transfer.Data.Table = cmdLoadData.ModelState.HashTable("ReturnData")
            GenerateReport(objTemplate, objTable)
        Else
            Dim lstTable As List(Of Transfer.Data.Table) = cmdLoadData.ModelState.HashTable("ReturnSet")
            GenerateReport(objTemplate, lstTable)
        End If
    End Sub

    Private Sub GenerateReport(ByVal reportTemplate As Template, ByVal p_tblRelatedData As Transfer.Data.Table)
        Dim objExporter As New Common.ExportBase.UniqueExportBase("Custom Report", Common.ExportBase.UniqueExportBase.ExportOption.None)
        objExporter.LandscapeOrientation = Framework.SystemSetting.LoadStandard.GetBoolean("Default PDF to Landscape", False)
        objExporter.LandscapeDataWidth = Framework.SystemSetting.LoadStandard.GetInteger("PDF Landscape Width", 150)
        objExporter.PortraitDataWidth = Framework.SystemSetting.LoadStandard.GetInteger("PDF Portrait Width", 100)
        ' Assigned before the export so the exporter writes to the same path that is left on the
        ' action manager for later use.
        m_actionManager.ReportFileName = objExporter.GetExportTempFileName(".xls")

        Dim lstExportItems As New List(Of Common.ExportBase.ExportableBaseObject)
        Dim objExportItem As New GenerateExcelExportItem(m_reportBuilder, reportTemplate, p_tblRelatedData, Me.CurrencySymbol)
        lstExportItems.Add(objExportItem)

        objExporter.ExportToExcelFile(lstExportItems, m_actionManager.ReportFileName, False)
    End Sub

    Private Sub GenerateReport(ByVal reportTemplate As Template, ByVal p_tblRelatedData As List(Of Transfer.Data.Table))
        Dim objExporter As New Common.ExportBase.UniqueExportBase("Custom Report", Common.ExportBase.UniqueExportBase.ExportOption.None)
        objExporter.LandscapeOrientation = Framework.SystemSetting.LoadStandard.GetBoolean("Default PDF to Landscape", False)
        objExporter.LandscapeDataWidth = Framework.SystemSetting.LoadStandard.GetInteger("PDF Landscape Width", 150)
        objExporter.PortraitDataWidth = Framework.SystemSetting.LoadStandard.GetInteger("PDF Portrait Width", 100)
        m_actionManager.ReportFileName = objExporter.GetExportTempFileName(".xls")

        Dim lstExportItems As New List(Of Common.ExportBase.ExportableBaseObject)
        ' Each table becomes its own export item, and its sheet name is overridden with the
        ' table's Caption, so three tables give three items named by their three captions.
        For Each tblRelatedData As Transfer.Data.Table In p_tblRelatedData
            Dim objExportItem As New GenerateExcelExportItem(m_reportBuilder, reportTemplate, tblRelatedData, Me.CurrencySymbol)
            objExportItem.OverrideSheetName = tblRelatedData.Caption
            lstExportItems.Add(objExportItem)
        Next

        objExporter.ExportToExcelFile(lstExportItems, m_actionManager.ReportFileName, False)
    End Sub

    Protected Overrides Sub DoDispose()
        m_actionManager.Dispose()
    End Sub

    'Properties
    Public Overrides ReadOnly Property FriendlyDisplayProgressText() As String
        Get
            Return "Building report file"
        End Get
    End Property

    Public Overrides ReadOnly Property ActionKey() As String
        Get
            Return "(Generate Excel File)"
        End Get
    End Property

    Public Property CurrencySymbol As String

End Class
End Namespace
