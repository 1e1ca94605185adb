' Edits where a bulk change project's rows come from and lists the columns of that source. Load
' copies BulkChangeProperties.SourceData into the editors under the m_loading guard. After that,
' an edit in any editor writes all the editors back to SourceData, and EnableEditors turns on only
' the editors that fit the chosen source type. Show Source Columns asks the project's
' SourceDataUtil for the column names and lists their display names.
Imports Unique.Framework.BulkChange.Model

''' <summary>
''' The source data of a bulk change project (FrmBulkChangeMain's "Source Data" view): where the rows
''' to change come from (an Excel sheet, a tab-delimited or comma-separated file, or a SQL query)
''' and the columns that source has. The choices are written to the project's
''' BulkChangeProperties.SourceData, which the association view follows and the project saves.
''' </summary>
Public Class FrmBulkChangeSourceDataDetails
    Inherits CAIRSDetailsFormBase

    ''' <summary>
    ''' Holds the SourceType enum values themselves, so SelectedItem casts straight back to
    ''' SourceType.
    ''' </summary>
    Private ReadOnly cboSourceType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}
    Private ReadOnly txtFilePath As New TextBox With {.Width = 400}
    Private ReadOnly btnBrowse As New Button With {.Text = "Browse...", .AutoSize = True}
    Private ReadOnly txtSheet As New TextBox With {.Width = 200}
    Private ReadOnly txtConnectionString As New TextBox With {.Width = 400}
    Private ReadOnly txtQuery As New TextBox With {.Width = 400, .Height = 60, .Multiline = True, .ScrollBars = ScrollBars.Vertical}
    Private ReadOnly btnShowColumns As New Button With {.Text = "Show Source Columns", .AutoSize = True}
    Private ReadOnly lstColumns As New ListBox With {.Dock = DockStyle.Fill}
    ''' <summary>
    ''' True while Load fills the editors. Without it, setting the source type would fire
    ''' SourceValueChanged and store the still-empty path, sheet, connection string and query over
    ''' the saved ones before they are read.
    ''' </summary>
    Private m_loading As Boolean

    Public Sub New()
        MyBase.New()
        Me.Text = "Source Data"
        ' Three columns: a caption, an editor, and an optional extra control such as Browse.
        Dim layout As New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 3, .Padding = New Padding(6)}
        AddRow(layout, "Source type", cboSourceType, Nothing)
        AddRow(layout, "File", txtFilePath, btnBrowse)
        AddRow(layout, "Sheet", txtSheet, Nothing)
        AddRow(layout, "Connection string", txtConnectionString, Nothing)
        AddRow(layout, "Query", txtQuery, Nothing)
        AddRow(layout, String.Empty, btnShowColumns, Nothing)
        Me.Controls.Add(lstColumns)
        Me.Controls.Add(layout)
        For Each sourceType As SourceType In [Enum].GetValues(GetType(SourceType))
            cboSourceType.Items.Add(sourceType)
        Next
        AddHandler cboSourceType.SelectedIndexChanged, AddressOf SourceValueChanged
        AddHandler txtFilePath.TextChanged, AddressOf SourceValueChanged
        AddHandler txtSheet.TextChanged, AddressOf SourceValueChanged
        AddHandler txtConnectionString.TextChanged, AddressOf SourceValueChanged
        AddHandler txtQuery.TextChanged, AddressOf SourceValueChanged
        AddHandler btnBrowse.Click, AddressOf BrowseForFile
        AddHandler btnShowColumns.Click, AddressOf ShowSourceColumns
    End Sub

    Private Shared Sub AddRow(ByVal layout As TableLayoutPanel, ByVal caption As String, ByVal editor As Control, ByVal extra As Control)
        ' Each call appends one row at the current RowCount, so the first call uses row 0.
        Dim row As Integer = layout.RowCount
        layout.RowCount += 1
        layout.Controls.Add(New Label With {.Text = caption, .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, row)
        layout.Controls.Add(editor, 1, row)
        If extra IsNot Nothing Then layout.Controls.Add(extra, 2, row)
    End Sub

    ''' <summary>The project window this view belongs to.</summary>
    Private ReadOnly Property BulkChangeMain As FrmBulkChangeMain
        Get
            Return TryCast(Me.MdiParent, FrmBulkChangeMain)
        End Get
    End Property

    Private Sub FrmBulkChangeSourceDataDetails_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If BulkChangeMain Is Nothing Then Exit Sub
        Dim source As SourceData = BulkChangeMain.BulkChangeProperties.SourceData
        m_loading = True
        Try
            cboSourceType.SelectedItem = source.SourceType
            txtFilePath.Text = source.FilePath
            txtSheet.Text = source.Sheet
            txtConnectionString.Text = source.ConnectionString
            txtQuery.Text = source.Query
        Finally
            m_loading = False
        End Try
        ' Also runs when no editor raised a change event during the load, so the enabled state
        ' follows the loaded type.
        EnableEditors()
    End Sub

    ''' <summary>Files are read from a path and a sheet; a SQL source from a connection string and a query.</summary>
    Private Sub EnableEditors()
        ' With nothing selected, both flags are False: the file path and Browse stay on; the
        ' sheet, connection string and query are off. Excel enables file, Browse and sheet; SQL
        ' enables only the connection string and query; any other type enables only file and
        ' Browse.
        Dim isSql As Boolean = cboSourceType.SelectedItem IsNot Nothing AndAlso CType(cboSourceType.SelectedItem, SourceType) = SourceType.SQL
        Dim isExcel As Boolean = cboSourceType.SelectedItem IsNot Nothing AndAlso CType(cboSourceType.SelectedItem, SourceType) = SourceType.Excel
        txtFilePath.Enabled = Not isSql
        btnBrowse.Enabled = Not isSql
        txtSheet.Enabled = isExcel
        txtConnectionString.Enabled = isSql
        txtQuery.Enabled = isSql
    End Sub

    Private Sub SourceValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Runs before the guard, so the enabled editors follow the source type during the load as
        ' well.
        EnableEditors()
        If m_loading OrElse BulkChangeMain Is Nothing Then Exit Sub
        Dim source As SourceData = BulkChangeMain.BulkChangeProperties.SourceData
        ' With nothing selected, the stored type is kept. The other four fields are always
        ' written, disabled editors included, so switching to SQL keeps the file path for a later
        ' switch back.
        If cboSourceType.SelectedItem IsNot Nothing Then source.SourceType = CType(cboSourceType.SelectedItem, SourceType)
        source.FilePath = txtFilePath.Text
        source.Sheet = txtSheet.Text
        source.ConnectionString = txtConnectionString.Text
        source.Query = txtQuery.Text
    End Sub

    Private Sub BrowseForFile(ByVal sender As Object, ByVal e As EventArgs)
        Using dlg As New OpenFileDialog
            dlg.Filter = "Excel files (*.xls;*.xlsx)|*.xls;*.xlsx|Text files (*.txt;*.csv)|*.txt;*.csv|All files|*.*"
            ' Opens the dialog at the current path.
            dlg.FileName = txtFilePath.Text
            ' Setting the text raises TextChanged, which stores the new path in SourceData.
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtFilePath.Text = dlg.FileName
        End Using
    End Sub

    ''' <summary>Lists the columns the chosen source has (read through the project's SourceDataUtil).</summary>
    Private Sub ShowSourceColumns(ByVal sender As Object, ByVal e As EventArgs)
        If BulkChangeMain Is Nothing Then Exit Sub
        ' Cleared before reading, so a failed or empty read leaves no stale columns.
        lstColumns.Items.Clear()
        Try
            Dim columns = BulkChangeMain.SourceDataUtil.GetSourceDataColumnNames()
            If columns Is Nothing Then Exit Sub
            For Each column In columns
                lstColumns.Items.Add(column.DisplayFriendlyName)
            Next
        Catch ex As Exception
            ' Errors are shown, and the list keeps whatever columns were added before the failure.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

End Class
