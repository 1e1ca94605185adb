Option Strict On
Option Explicit On

Imports Unique.Framework.BulkImport
Imports Unique.CAIRS.WPF.Areas.BulkImport

''' <summary>
''' The bulk import window of a bulk import project (FrmBulkImportProjectDetail): the user maps
''' the source's columns to the project's fields with the template editor (019
''' BulkImportOptionControl) and starts the upload, which the source's StartUpload hands to
''' BulkImportFileUploadHelper. Closing the window without starting gives the import up
''' (CancelUpload). The window is not modal: the caller prepares the upload's data after it
''' opens.
''' </summary>
Public Class FrmDataImport

    Private ReadOnly m_source As DataImportSourceHelper
    Private ReadOnly m_selection As BulkImportTemplateSelectionViewModel
    Private m_optionControl As BulkImportOptionControl
    Private m_started As Boolean

    ''' <summary>The number of sheet rows read to show the columns and a preview.</summary>
    Private Const PreviewRowCount As Integer = 100

    Private Sub New(ByVal source As DataImportSourceHelper, ByVal selection As BulkImportTemplateSelectionViewModel, ByVal caption As String)
        InitializeComponent()
        m_source = source
        m_selection = selection
        Me.Text = caption
    End Sub

    ''' <summary>
    ''' An import from a sheet of a file: the user picks the file, sheet and template (019
    ''' FrmSelectBulkImportFile), then maps the columns in this window. False when the user
    ''' cancels the choice.
    ''' </summary>
    Public Shared Function ShowForFile(ByVal source As DataImportSourceHelper) As Boolean
        EnsureConfigFileName(source)
        Dim selection As BulkImportTemplateSelectionViewModel = BulkImportTemplateSelectionViewModel.Load(source)
        Dim dlg As New FrmSelectBulkImportFile()
        dlg.ViewModel = selection
        If dlg.ShowDialog() <> True Then Return False

        source.FileName = selection.SelectedFile.FileName
        source.SheetNumber = selection.Sheet.SheetNumber
        source.ReportKey = Nothing
        source.MenuKey = Nothing
        source.SearchText = Nothing
        Dim transfer As New Unique.DataFile.XLSX.Reader.TransferToDataset
        Dim preview As DataSet = transfer.DoTransfer(source.FileName, PreviewRowCount, source.SheetNumber)

        Dim frm As New FrmDataImport(source, selection, "Import from " & IO.Path.GetFileName(source.FileName) & " (" & selection.Sheet.ToString & ")")
        frm.ShowOptions(preview)
        frm.Show()
        Return True
    End Function

    ''' <summary>
    ''' An import from a report (reportName): the rows are the report's rows that the search typed
    ''' here picks; the template maps the report's columns, by heading, to the project's fields.
    ''' </summary>
    Public Shared Sub ShowForReport(ByVal reportName As String, ByVal source As DataImportSourceHelper)
        EnsureConfigFileName(source)
        Dim selection As BulkImportTemplateSelectionViewModel = BulkImportTemplateSelectionViewModel.Load(source)
        source.FileName = Nothing
        source.ReportKey = reportName
        Dim frm As New FrmDataImport(source, selection, "Import from the " & reportName & " report")
        frm.pnlReport.Visible = True
        ' The report's columns are the template's saved report fields (a table of their headings).
        Dim columns As New DataSet
        Dim table As DataTable = columns.Tables.Add(reportName)
        If selection.Template IsNot Nothing AndAlso selection.Template.ReportFieldList IsNot Nothing Then
            For Each field As Unique.Model.ImportField In selection.Template.ReportFieldList
                If field.ColumnIndex Is Nothing OrElse String.IsNullOrEmpty(field.Heading) OrElse table.Columns.Contains(field.Heading) Then Continue For
                table.Columns.Add(field.Heading).Caption = field.Heading
            Next
        End If
        frm.ShowOptions(columns)
        frm.Show()
    End Sub

    ''' <summary>
    ''' The local file of the user's templates and files: one per kind of import, named by the
    ''' table of records the import fills (the first table of the source's reference data), for
    ''' example "BulkImportBulkImportCiscoPhoneConfig.json".
    ''' </summary>
    Private Shared Sub EnsureConfigFileName(ByVal source As DataImportSourceHelper)
        If Not String.IsNullOrEmpty(source.ConfigFileName) Then Return
        Dim kind As String = "Data"
        If source.Template IsNot Nothing AndAlso source.Template.Tables.Count > 0 AndAlso Not String.IsNullOrEmpty(source.Template.Tables(0).TableName) Then kind = source.Template.Tables(0).TableName
        source.ConfigFileName = "BulkImport" & kind & "Config.json"
    End Sub

    ''' <summary>Shows the template editor over the source's columns (the first table of importData).</summary>
    Private Sub ShowOptions(ByVal importData As DataSet)
        m_optionControl = New BulkImportOptionControl()
        m_optionControl.Initialize(m_selection, importData, New Unique.Model.AssociationMatchModel())
        hostOptions.Child = m_optionControl
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        Try
            m_selection.FinalizeTemplateIfNew()
            m_selection.Save(True)
            m_source.ImportTemplate = m_selection.Template
            If pnlReport.Visible Then m_source.SearchText = txtSearch.Text
            m_started = True
            Me.Close()
            m_source.RequestStartUpload()
        Catch ex As Exception
            m_started = False
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FrmDataImport_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If Not m_started Then m_source.RequestCancelUpload()
    End Sub

End Class
