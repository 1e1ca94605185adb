' Tests the search engine's import queries against the database. A run clears the list, then walks
' each entity of SolrImportQuery.DictEntity: TestEntity checks its query, delta import query and
' delta query, then recurses into its children. TestQuery sends each non-blank SQL through
' WinController with the GlobalSearch.TestQuery action. It then adds one row, either OK with the
' returned column names or Failed in red with the error message. BeginUpdate and EndUpdate bracket
' the whole run.
Imports Unique.Utilities
Imports Unique.CoreBase.GlobalSearch

''' <summary>
''' Runs the search engine's import queries (SolrImportQuery: each entity's query, delta import
''' query and delta query, and those of its children) against the database
''' (GlobalSearch.SystemAdmin.TestQuery) and lists for each whether it runs and the columns it
''' returns, or its error.
''' </summary>
Public Class FrmGlobalSearchTest
    Inherits Form

    ''' <summary>
    ''' The four columns match the four cells TestQuery creates for each row.
    ''' </summary>
    Private ReadOnly lvResults As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
    Private WithEvents btnRun As New Button With {.Text = "Run Tests", .AutoSize = True}
    Private WithEvents btnClose As New Button With {.Text = "Close", .AutoSize = True}

    Public Sub New()
        Me.Text = "Solr Query Tests"
        Me.Size = New Size(900, 500)
        Me.StartPosition = FormStartPosition.CenterParent
        lvResults.Columns.Add("Entity", 160)
        lvResults.Columns.Add("Query", 110)
        lvResults.Columns.Add("Result", 70)
        lvResults.Columns.Add("Columns / Error", 520)
        Dim buttons As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.RightToLeft, .Dock = DockStyle.Bottom}
        buttons.Controls.Add(btnClose)
        buttons.Controls.Add(btnRun)
        Me.Controls.Add(lvResults)
        Me.Controls.Add(buttons)
        Me.CancelButton = btnClose
    End Sub

    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        ' The Finally block restores the cursor and ends the update even if the run throws.
        Me.Cursor = Cursors.WaitCursor
        lvResults.BeginUpdate()
        Try
            lvResults.Items.Clear()
            Dim queries As New SolrImportQuery
            For Each entity As SolrConfigEntity In queries.DictEntity.Values
                TestEntity(entity, entity.Name.ToString)
            Next
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        Finally
            lvResults.EndUpdate()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Captions build up a path through the recursion: a child B of entity A shows as "A / B", and
    ''' its child C as "A / B / C".
    ''' </summary>
    Private Sub TestEntity(ByVal entity As SolrConfigEntity, ByVal entityCaption As String)
        TestQuery(entityCaption, "Query", entity.Query)
        TestQuery(entityCaption, "Delta Import", entity.DeltaImportQuery)
        TestQuery(entityCaption, "Delta", entity.DeltaGuidQuery)
        ' An entity with Children set to Nothing ends the recursion.
        If entity.Children Is Nothing Then Return
        For Each child As SolrConfigEntity In entity.Children
            TestEntity(child, entityCaption & " / " & child.Name.ToString)
        Next
    End Sub

    Private Sub TestQuery(ByVal entityCaption As String, ByVal queryCaption As String, ByVal sql As String)
        ' Blank queries get no row at all.
        If String.IsNullOrWhiteSpace(sql) Then Return
        ' Creating all four cells up front makes SubItems(2) and SubItems(3) exist for both
        ' outcomes.
        Dim item As New ListViewItem(New String() {entityCaption, queryCaption, "", ""})
        Try
            Dim modelTest As New ModelState(Unique.CAIRS.Common.Actions.GlobalSearch.TestQuery)
            modelTest.HashTable("GlobalSearch.TestQuery") = sql
            WinController.TransferControl(modelTest)
            ' An error carried back on the ModelState is rethrown so it lands in the Catch as a
            ' Failed row.
            If modelTest.Exception IsNot Nothing Then Throw modelTest.Exception
            ' If ReturnValue is not a sequence of strings, the query still counts as OK, with an
            ' empty column list.
            Dim columns As IEnumerable(Of String) = TryCast(modelTest.HashTable("ReturnValue"), IEnumerable(Of String))
            item.SubItems(2).Text = "OK"
            item.SubItems(3).Text = If(columns Is Nothing, String.Empty, String.Join(", ", columns))
        Catch ex As Exception
            item.SubItems(2).Text = "Failed"
            item.SubItems(3).Text = ex.Message
            item.ForeColor = Color.Red
        End Try
        ' The row is added after either branch, so every tested query gets exactly one row.
        lvResults.Items.Add(item)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
