' Shows a bulk change project's process settings for editing and runs the bulk change. On load the
' three editors are filled from BulkChangeMain.BulkChangeProperties.Process, and every later edit
' writes all three back to it. A run needs a saved project, sends the source rows and the
' project's DataSet to the server, and prints the returned report.
Imports Unique.Utilities

''' <summary>
''' The run of a bulk change project (FrmBulkChangeMain's "Bulk Change Process" view): the process
''' settings (batch size, several records per source row, case-sensitive matching), kept in the
''' project's BulkChangeProperties.Process, and the run itself: the source rows are read
''' (SourceDataUtil.GetSourceData) and sent with the saved project to the server
''' (BulkChangeProject.UPDATE.ExecuteBulkChange), whose report is shown.
''' </summary>
Public Class FrmBulkChangeProcessDetails
    Inherits CAIRSDetailsFormBase

    ''' <summary>
    ''' Batch sizes are limited to 0..100000; the load clamps stored values into this range.
    ''' </summary>
    Private ReadOnly numBatchSize As New NumericUpDown With {.Minimum = 0, .Maximum = 100000, .Width = 100}
    Private ReadOnly chkAllowMultiRecordUpdate As New CheckBox With {.Text = "Update every record a source row finds", .AutoSize = True}
    Private ReadOnly chkCaseSensitive As New CheckBox With {.Text = "Case-sensitive matching", .AutoSize = True}
    Private ReadOnly btnRun As New Button With {.Text = "Run Bulk Change", .AutoSize = True}
    Private ReadOnly txtReport As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both}
    ''' <summary>
    ''' True while the load fills the editors, so their change events do not write back. Without it,
    ''' setting the batch size would fire ProcessValueChanged and store the still-unchecked boxes
    ''' over the saved AllowMultiRecordUpdate and CaseSensitive before those are read.
    ''' </summary>
    Private m_loading As Boolean

    Public Sub New()
        MyBase.New()
        Me.Text = "Bulk Change Process"
        Dim panel As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(6)}
        panel.Controls.Add(New Label With {.Text = "Batch size", .AutoSize = True})
        panel.Controls.Add(numBatchSize)
        panel.Controls.Add(chkAllowMultiRecordUpdate)
        panel.Controls.Add(chkCaseSensitive)
        panel.Controls.Add(btnRun)
        Me.Controls.Add(txtReport)
        Me.Controls.Add(panel)
        AddHandler numBatchSize.ValueChanged, AddressOf ProcessValueChanged
        AddHandler chkAllowMultiRecordUpdate.CheckedChanged, AddressOf ProcessValueChanged
        AddHandler chkCaseSensitive.CheckedChanged, AddressOf ProcessValueChanged
        AddHandler btnRun.Click, AddressOf RunBulkChange
    End Sub

    ''' <summary>The project window this view belongs to.</summary>
    Private ReadOnly Property BulkChangeMain As FrmBulkChangeMain
        Get
            ' Nothing when the form is not a child of a FrmBulkChangeMain; every handler then does
            ' nothing.
            Return TryCast(Me.MdiParent, FrmBulkChangeMain)
        End Get
    End Property

    Private Sub FrmBulkChangeProcessDetails_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If BulkChangeMain Is Nothing Then Exit Sub
        Dim process = BulkChangeMain.BulkChangeProperties.Process
        m_loading = True
        Try
            ' Stored values out of range are clamped rather than rejected, e.g. 250000 shows as
            ' 100000 and -5 as 0.
            numBatchSize.Value = Math.Max(numBatchSize.Minimum, Math.Min(numBatchSize.Maximum, process.BatchSize))
            chkAllowMultiRecordUpdate.Checked = process.AllowMultiRecordUpdate
            chkCaseSensitive.Checked = process.CaseSensitive
        Finally
            m_loading = False
        End Try
    End Sub

    ''' <summary>
    ''' Each edit rewrites all three settings from the editors, so Process mirrors them after any
    ''' change.
    ''' </summary>
    Private Sub ProcessValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If m_loading OrElse BulkChangeMain Is Nothing Then Exit Sub
        Dim process = BulkChangeMain.BulkChangeProperties.Process
        process.BatchSize = CInt(numBatchSize.Value)
        process.AllowMultiRecordUpdate = chkAllowMultiRecordUpdate.Checked
        process.CaseSensitive = chkCaseSensitive.Checked
    End Sub

    ''' <summary>Runs the bulk change of the saved project over the source rows and shows the server's report.</summary>
    Private Sub RunBulkChange(ByVal sender As Object, ByVal e As EventArgs)
        If BulkChangeMain Is Nothing Then Exit Sub
        ' Only a saved project runs, so the DataSet sent below matches the stored project.
        If BulkChangeMain.HasChanges() Then
            DisplayMessage.ShowMessage("Please save the project before running the bulk change.", MsgBoxStyle.Information)
            Exit Sub
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim model As New ModelState(Unique.CAIRS.Common.Actions.BulkChangeProject.ExecuteBulkChange)
            model.HashTable("DataTable") = BulkChangeMain.SourceDataUtil.GetSourceData()
            model.HashTable("DataSet") = BulkChangeMain.DS
            ' Errors come back in model.Exception rather than being thrown; rethrowing sends them
            ' to the same Catch that shows them.
            WinController.TransferControl(model)
            If model.Exception IsNot Nothing Then Throw model.Exception
            Dim report As Object = model.HashTable("ReturnValue")
            ' The report, when ReturnValue holds one, goes on its own line under the finished
            ' message.
            txtReport.Text = "Bulk change finished." & If(report Is Nothing, String.Empty, Environment.NewLine & report.ToString())
        Catch ex As Exception
            txtReport.Text = ex.Message
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        Finally
            ' The cursor is restored whether the run succeeded or failed.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
