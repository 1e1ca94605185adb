' Edits a custom report template. On load, a Template helper is built from ModelState, and its
' designer, grid-size and selected-cell data sets are bound to three grids. Grid events
' (selection, cell edits, resizes) are passed to the helper's Interaction object, and helper
' events refresh dropdowns or rebind the designer grid. Public SetTemplate methods let a caller
' apply row, column and border changes to the current selection, and TemplateSelectionChanged
' reports each selection move. Pending grid edits are committed before a save or a close, and a
' successful save reloads the record.
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport
Imports Unique.CAIRS.Core.Business.CustomReport
Imports Unique.CAIRS.UI.CustomReport
Imports Unique.CAIRS.UI.CustomReport.Controls
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.ExportBase.UniqueExportBase
Imports Unique.CAIRS.Core.Business.CustomReport.Base.Action
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Def

Public Class FrmCustomReportTemplateDetail
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' A new instance is created on every load, and the old one is disposed first. Because it is
    ''' WithEvents, the handlers below follow the current instance.
    ''' </summary>
    Private WithEvents m_helpTemplate As Template
    ''' <summary>
    ''' Set while the designer grid is rebound, so that selection changes during SetDataSource
    ''' neither rebuild the cell properties nor raise TemplateSelectionChanged.
    ''' </summary>
    Private m_loadingTemplate As Boolean
    Public Sub New()
        MyBase.New(Manager.TemplateActions, Nothing, False)
        InitializeComponent()
        ' ExportToExcel later reads DisplayData through amcDetails, so it must point at the
        ' template info grid.
        amcDetails = amcTemplateInfo
    End Sub

#Region "Load / Save / Delete"

    ''' <summary>
    ''' The order matters. The helper must exist before the grids bind to its data, and the designer
    ''' grid must be bound before the cell properties grid reads its selection. The base load runs
    ''' last.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        If m_helpTemplate IsNot Nothing Then m_helpTemplate.Dispose()
        m_helpTemplate = New Template(ModelState)
        amcGridSize.Initialize(m_helpTemplate.Data.GridSizeData.DsGridSize, 0, False)
        InitializeCustomReportTemplate()
        InitializeCellDataProperyGrid()
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private Sub InitializeCustomReportTemplate()
        Try
            m_loadingTemplate = True
            ' The selection is captured before rebinding and restored afterwards, so a rebind
            ' caused by a data source change keeps the user's place.
            Dim rowColumnRange = CustomReportGrid1.SelectedRowColumnRange
            CustomReportGrid1.SetDataSource(m_helpTemplate.Data.TemplateData.DsTemplateDesigner, Nothing, True)
            Try
                ' Restoring can fail when the old range no longer fits the new data, for example
                ' after rows were removed. The error is ignored and the grid's default selection
                ' stays.
                CustomReportGrid1.SelectedRowColumnRange = rowColumnRange
            Catch ex As Exception
            End Try
        Finally
            m_loadingTemplate = False
        End Try
        ' This runs after the flag is cleared, so the cell properties and listeners are updated
        ' once, with the final selection.
        GridSelectionChanged(CustomReportGrid1.SelectedRowColumnRange)
    End Sub

    Private Sub InitializeCellDataProperyGrid()
        ' Unlike GridSelectionChanged, this path raises no TemplateSelectionChanged event.
        InitializeCellDataProperyGrid(CustomReportGrid1.SelectedRowColumnRange)
    End Sub

    Private Sub InitializeCellDataProperyGrid(ByVal range As UIConcepts.Grid.RowColumnRange)
        'Other items can only be done if there is a template to work with
        m_helpTemplate.Interaction.RowColumnSelectionChanged(range)
        If range.IsValid Then
            amcCellProperties.LoadException = Nothing
            amcCellProperties.Initialize(m_helpTemplate.Data.SelectedCellData.DsSelectedCellData, 0, False)
        Else
            amcCellProperties.LoadException = New UniqueException("There are no cells selected")
        End If
    End Sub

    Private Sub m_helpTemplate_CellDropdownsChanged(sender As Object, e As EventArgs) Handles m_helpTemplate.CellDropdownsChanged
        'This can or will happen when a column definition change occurs on the cell.  The cell properties grid allows this
        'and it can be done from another client
        amcCellProperties.RefreshDropdowns()
    End Sub

    Private Sub m_helpTemplate_TemplateDataSourceChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_helpTemplate.TemplateDataSourceChanged
        'Redo the initialization in general.  Even though almost all of the data could be done, everything is just 
        'initialized again.
        InitializeCustomReportTemplate()
    End Sub

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If MyBase.HasChanges Then Return True
            ' Changes count when either the base form's fields or the helper's template data have
            ' unsaved edits.
            Return m_helpTemplate.Data.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' Commits the edit in progress in each of the three grids. This can throw if an entered value
    ''' is rejected.
    ''' </summary>
    Private Sub UpdateRelatedGrids()
        amcCellProperties.UpdateActiveCell()
        amcGridSize.UpdateActiveCell()
        CustomReportGrid1.UpdateActiveCell()
    End Sub

    ''' <summary>
    ''' If committing an edit fails, the error is shown and the save is aborted before the base
    ''' validation runs.
    ''' </summary>
    Protected Overrides Function SaveDetails_ValidateCustomData() As Boolean
        Try
            UpdateRelatedGrids()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
        Return MyBase.SaveDetails_ValidateCustomData()
    End Function

    ''' <summary>
    ''' A save that succeeds reloads the record by its GUID, which rebuilds the helper. The result
    ''' is then the result of that reload.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not MyBase.SaveDetails_AfterSave() Then Return False
        'Set up for reload
        Dim id = GuidFieldValue
        'Reload all fields - it is an effective way to make sure it is set
        Return LoadDetails(id)
    End Function

#End Region

#Region "External Template Interface"

    ''' <summary>
    ''' Carries the current helper so that listeners can read the template state for the new
    ''' selection.
    ''' </summary>
    Public Class TemplateSelectionChangedEventArgs
        Inherits EventArgs

        Private m_Template As Template

        Public Sub New(ByVal p_Template As Template)
            Template = p_Template
        End Sub

        Public Property Template As Template
            Get
                Return m_Template
            End Get
            Private Set(ByVal value As Template)
                m_Template = value
            End Set
        End Property
    End Class

    Public Event TemplateSelectionChanged(ByVal sender As Object, ByVal e As TemplateSelectionChangedEventArgs)

    ''' <summary>
    ''' Borders go through the grid control. The row settings below go straight to the helper.
    ''' </summary>
    Public Sub SetTemplateBorderStyleForSelectedCells(ByVal p_cellBorderEdge As CellBorder.Edge, ByVal p_cellBorderStyle As Border.Style)
        CustomReportGrid1.SetBorderForSelectedCells(p_cellBorderEdge, p_cellBorderStyle)
    End Sub

    ''' <summary>
    ''' Each row setting writes to the helper's OtherRowSettings. SubTotal maps to
    ''' IncludeOnFirstPageOnly, and Total maps to IncludeOnLastPageOnly.
    ''' </summary>
    Public Sub SetTemplateRowKeepWithPrevForSelectedRows(ByVal value As Boolean)
        m_helpTemplate.Interaction.OtherRowSettings.KeepWithPrev = value
    End Sub

    Public Sub SetTemplateRowSubTotalPrevForSelectedRows(ByVal value As Boolean)
        m_helpTemplate.Interaction.OtherRowSettings.IncludeOnFirstPageOnly = value
    End Sub

    Public Sub SetTemplateRowTotalPrevForSelectedRows(ByVal value As Boolean)
        m_helpTemplate.Interaction.OtherRowSettings.IncludeOnLastPageOnly = value
    End Sub
    Public Sub SetTemplateRowAllowAutomaticShrinkingSelectedRows(ByVal value As Boolean)
        m_helpTemplate.Interaction.OtherRowSettings.AllowAutomaticShrinking = value
    End Sub
    Public Sub SetTemplateRowSkipIfNoDataSelectedRows(ByVal value As Boolean)
        m_helpTemplate.Interaction.OtherRowSettings.SkipIfNoData = value
    End Sub

    ''' <summary>
    ''' Row and column actions work on the range last passed to RowColumnSelectionChanged.
    ''' </summary>
    Public Sub SetTemplateRowActionInsertAboveSelection()
        m_helpTemplate.Interaction.RowInsertAboveSelection()
    End Sub

    Public Sub SetTemplateRowActionInsertBelowSelection()
        m_helpTemplate.Interaction.RowInsertBelowSelection()
    End Sub

    Public Sub SetTemplateRowActionDeleteSelectedRows()
        m_helpTemplate.Interaction.RowDeleteSelectedRange()
    End Sub

    Public Sub SetTemplateColumnActionInsertBeforeSelection()
        m_helpTemplate.Interaction.ColumnInsertBeforeSelection()
    End Sub

    Public Sub SetTemplateColumnActionInsertAfterSelection()
        m_helpTemplate.Interaction.ColumnInsertAfterSelection()
    End Sub

    Public Sub SetTemplateColumnActionDeleteSelectedColumns()
        m_helpTemplate.Interaction.ColumnDeleteSelectedRange()
    End Sub

    ''' <summary>
    ''' Cell edits and resizes in the designer grid are forwarded to the helper so that its data
    ''' tracks the grid.
    ''' </summary>
    Private Sub CustomReportGrid1_GridCellPropertiesChanged(ByVal sender As Object, ByVal e As EventArgDefinition.GridCellEventArgs) Handles CustomReportGrid1.GridCellPropertiesChanged
        m_helpTemplate.Interaction.CellPropertiesChanged(e.CellProperties)
    End Sub

    Private Sub CustomReportGrid1_GridColumnResized(ByVal sender As Object, ByVal e As EventArgDefinition.GridColumnEventArgs) Handles CustomReportGrid1.GridColumnResized
        m_helpTemplate.Interaction.ColumnPropertiesChanged(e.ColumnProperties)
    End Sub

    Private Sub CustomReportGrid1_GridRowResized(ByVal sender As Object, ByVal e As EventArgDefinition.GridRowEventArgs) Handles CustomReportGrid1.GridRowResized
        m_helpTemplate.Interaction.RowPropertiesChanged(e.RowProperties)
    End Sub

    Private Sub CustomReportGrid1_GridSelectionChanged(ByVal sender As Object, ByVal e As EventArgDefinition.GridSelectionEventArgs) Handles CustomReportGrid1.GridSelectionChanged
        GridSelectionChanged(e.Range)
    End Sub

    Private Sub GridSelectionChanged(ByVal newRange As UIConcepts.Grid.RowColumnRange)
        ' Skipped during a rebind, and after closing, once the helper has been released.
        If m_loadingTemplate Then Return
        If m_helpTemplate Is Nothing Then Return
        InitializeCellDataProperyGrid(newRange)
        RaiseEvent TemplateSelectionChanged(Me, New TemplateSelectionChangedEventArgs(m_helpTemplate))
    End Sub
#End Region

#Region "Closing, Resources"

    ''' <summary>
    ''' Pending edits are committed before closing. If that fails, the close is cancelled so the
    ''' edits are not lost, unless Windows is shutting down.
    ''' </summary>
    Private Sub FrmCustomReportTemplateDetail_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            UpdateRelatedGrids()
        Catch ex As Exception
            If e.CloseReason <> CloseReason.WindowsShutDown Then
                DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                e.Cancel = True
            End If
        End Try
    End Sub

    Private Sub FrmCustomReportTemplateDetail_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If m_helpTemplate IsNot Nothing Then
            ' The helper is disposed and cleared, so late grid events stop at the null check in
            ' GridSelectionChanged.
            m_helpTemplate.Dispose()
            m_helpTemplate = Nothing
        End If
    End Sub

#End Region

#Region "Export"

    Friend Overrides Sub ExportToExcel(ByVal exportOption As ExportOption)
        'Must have saved data for export
        If HasChanges Then
            If DisplayMessage.Show("Changes must be saved before exporting.  Save changes now?", "Save Changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                If Not SaveDetails(True, True) Then Return
            Else
                Return
            End If
        End If

        ' The main record is read from the template info grid's display data. Without a first row
        ' there is no system ID or GUID to build from.
        Dim custRep = New Unique.CAIRS.Common.Helpers.Table.CustomReport.Main(amcDetails.DisplayData)
        If Not custRep.SetCurrentRowToFirstRow() Then
            DisplayMessage.ShowMessage(Me, "Could not find the main record reference.  Unable to export.", "Export Template failed", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Return
        End If

        ' The builder gets the record's system ID, an empty GUID, and the template GUID.
        ' Generation runs asynchronously without being awaited.
        Dim newBld = New UIHelper.CustomReport.Builder(custRep.Values.SystemID, Guid.Empty)
        newBld.TemplateGUID = custRep.Values.GUID
        'It should not be necessary to store the result
        newBld.GenerateReportTemplateAsync()
        ' _bldList holds a reference to each builder started from this form.
        _bldList.Add(newBld)
    End Sub
    Private _bldList As New List(Of UIHelper.CustomReport.Builder)

    Friend Overrides Sub ExportToXML()
        ' The default file name is built from the template name, with characters not allowed in
        ' file names replaced.
        Dim defaultFileName = FileHelperFunctions.ReplaceInvalidCharactersInFileName(m_helpTemplate.Data.ReportTemplateName)
        defaultFileName = "Custom Report Template -" & defaultFileName & ".xml"
        Dim exportPath = ExportToXML_GetFileNameFromUser(defaultFileName)
        ' An empty path from the file dialog means the user cancelled.
        If exportPath = String.Empty Then Return
        m_helpTemplate.Data.ExportTemplate(exportPath)
        DisplayMessage.ShowMessage("Data exported successfully.", MsgBoxStyle.Information, Nothing)
    End Sub

#End Region

End Class
