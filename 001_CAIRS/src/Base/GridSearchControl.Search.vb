Imports CAIRS.ControlUtilities.GridTreeController
Imports Infragistics.Win.UltraWinGrid

#Region "Event handlers"
Public Delegate Sub GridFilteredEventHandler(ByVal sender As Object, ByVal e As EventArgs)
Public Delegate Sub CustomLinkClickedEventHandler(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
Public Delegate Sub PerformCustomSearchEventHandler(ByVal sender As Object, ByVal e As EventArgs)
Public Delegate Sub BeforeSearchEventHandler(ByVal sender As Object, ByVal e As EventArgs)
Public Delegate Sub AfterSearchEventHandler(ByVal sender As Object, ByVal e As EventArgs)
Public Delegate Sub AfterActiveGridColumnChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
Public Delegate Sub KeyUpEventEventHandler(ByVal sender As Object, ByVal e As KeyEventArgs)
Public Delegate Sub ClearButtonClickEventHandler(ByVal sender As Object, ByVal e As EventArgs)
#End Region

''' <summary>
''' A menu item of the search options that picks the band of a tree list to search in.
''' </summary>
Public Class BandToolStripMenuItem
    Inherits ToolStripMenuItem

    Public Sub New(ByVal p_band As ZenleMexBand)
        MyBase.New(p_band.BandCaption)
        Band = p_band
    End Sub

    Public ReadOnly Property Band As ZenleMexBand
End Class

''' <summary>
''' One "column: value" part of a search text typed as "Column: value; Column2: value2".
''' </summary>
Public Class TextSearchValue
    Public Sub New(ByVal p_columnCaption As String, ByVal p_value As String)
        ColumnCaption = p_columnCaption
        Value = p_value
    End Sub
    Public ReadOnly Property ColumnCaption As String
    Public ReadOnly Property Value As String

    ''' <summary>Splits a search text into its "column: value" parts (keys: column captions, upper case).</summary>
    Public Shared Function Parse(ByVal searchText As String) As Dictionary(Of String, TextSearchValue)
        Dim result As New Dictionary(Of String, TextSearchValue)
        If String.IsNullOrEmpty(searchText) Then Return result
        For Each part As String In searchText.Split(";"c)
            Dim colon As Integer = part.IndexOf(":"c)
            If colon <= 0 Then Continue For
            Dim caption As String = part.Substring(0, colon).Trim()
            result(caption.ToUpperInvariant()) = New TextSearchValue(caption, part.Substring(colon + 1).Trim())
        Next
        Return result
    End Function
End Class

''' <summary>
''' The advanced search fields: one labelled text box per searchable column; their values make
''' up a "column: value" search text.
''' </summary>
Public Class AdvancedSearchControlsCollection
    Inherits List(Of KeyValuePair(Of String, TextBox))

    ''' <summary>The search text the filled fields make ("Caption: value; ...").</summary>
    Public Function ToSearchText() As String
        Return String.Join("; ", Me.Where(Function(f) f.Value.Text.Trim() <> String.Empty).Select(Function(f) f.Key & ": " & f.Value.Text.Trim()))
    End Function

    ''' <summary>Fills the fields from parsed "column: value" parts; the others are cleared.</summary>
    Public Sub Fill(ByVal values As Dictionary(Of String, TextSearchValue))
        For Each field In Me
            Dim value As TextSearchValue = Nothing
            field.Value.Text = If(values.TryGetValue(field.Key.ToUpperInvariant(), value), value.Value, String.Empty)
        Next
    End Sub
End Class

''' <summary>The window that lists the records the global search found for the text of a search box.</summary>
Public Class FrmSearchResults
    Inherits Form
End Class

''' <summary>
''' The search box above a list: it filters a grid's rows (GridControl or UltraGrid), searches a
''' tree list (UniqueGridTreeController) or hands the text to its form (DoCustomSearch), as the
''' user types, presses Enter or clicks the search image. "Column: value" parts search one
''' column; the advanced panel has a field per column.
''' </summary>
Partial Public Class GridSearchControl

    ''' <summary>The wait before a search runs while the user types (milliseconds).</summary>
    Private Const mc_TypingDelay As Integer = 600

    Public Sub New()
        InitializeComponent()
        Timer1.Interval = mc_TypingDelay
    End Sub

#Region "Properties"

    Public Property BannerLabelText As String
        Get
            Return m_bannerLabelText
        End Get
        Set(value As String)
            m_bannerLabelText = value
            BannerLabel.Text = value
            BannerLabel.Visible = Not String.IsNullOrEmpty(value) OrElse BannerLabel.Appearance.Image IsNot Nothing
        End Set
    End Property

    Public Property BannerImage As Image
        Get
            Return TryCast(BannerLabel.Appearance.Image, Image)
        End Get
        Set(value As Image)
            BannerLabel.Appearance.Image = value
        End Set
    End Property

    ''' <summary>The text the box shows when the control is first initialized.</summary>
    Public Property InitialSearchText As String
        Get
            Return m_SearchText
        End Get
        Set(value As String)
            m_SearchText = value
            If Not m_isControlInitialized Then txtSearchText.Text = value
        End Set
    End Property

    Public Property CustomLinkVisible As Boolean
        Get
            Return CustomLink.Visible
        End Get
        Set(value As Boolean)
            CustomLink.Visible = value
        End Set
    End Property

    Public Property CustomLinkText As String
        Get
            Return CustomLink.Text
        End Get
        Set(value As String)
            CustomLink.Text = value
        End Set
    End Property

    ''' <summary>Whether the advanced search can be opened.</summary>
    Public Property ShowSearchOptions As Boolean
        Get
            Return PicOpenAdvanced.Visible OrElse m_advancedSearchIsOpen
        End Get
        Set(value As Boolean)
            If Not value AndAlso m_advancedSearchIsOpen Then CloseAdvancedSearch()
            PicOpenAdvanced.Visible = value
        End Set
    End Property

    ''' <summary>The form does the search itself (PerformCustomSearch) instead of the grid filter.</summary>
    Public Property DoCustomSearch As Boolean
        Get
            Return m_doCustomSearch
        End Get
        Set(value As Boolean)
            m_doCustomSearch = value
        End Set
    End Property

    ''' <summary>The table the grid search filters (Nothing: the grid's data source).</summary>
    Public Property TableToSearch As DataTable
        Get
            Return m_TableToSearch
        End Get
        Set(value As DataTable)
            m_TableToSearch = value
        End Set
    End Property

    ''' <summary>The rows of TableToSearch that the last search kept.</summary>
    Public Property TableSearchResults As DataTable
        Get
            Return m_TableSearchResults
        End Get
        Set(value As DataTable)
            m_TableSearchResults = value
        End Set
    End Property

    Public ReadOnly Property SkipControl As Boolean Implements Unique.Utilities.BaseClass.IWaitConfigUI.SkipControl
        Get
            Return Not m_showSearchBox
        End Get
    End Property

#End Region

#Region "Init"

    ''' <summary>Searches the rows of a GridControl (Nothing: only the search text is kept, for a custom search).</summary>
    Public Sub InitControl(ByVal p_gridControl As GridControl, Optional ByVal searchText As String = "", Optional ByVal showSearchBox As Boolean = True, Optional ByVal lockEditing As Boolean = False)
        m_gridControl = p_gridControl
        m_treeController = Nothing
        InitControl_Common(If(p_gridControl Is Nothing, Nothing, p_gridControl.UltraGrid), searchText, showSearchBox, lockEditing)
    End Sub

    ''' <summary>Searches the rows of an UltraGrid bound to the table at tableIndex of its DataSet.</summary>
    Public Sub InitControl(ByVal p_ultraGrid As UltraGrid, ByVal showSearchBox As Boolean, ByVal tableIndex As Integer)
        m_gridControl = Nothing
        m_treeController = Nothing
        Dim ds As DataSet = TryCast(p_ultraGrid.DataSource, DataSet)
        If ds IsNot Nothing AndAlso tableIndex < ds.Tables.Count Then m_TableToSearch = ds.Tables(tableIndex)
        InitControl_Common(p_ultraGrid, String.Empty, showSearchBox, False)
    End Sub

    ''' <summary>Searches a tree list; groupSearchBandsByCaption lists bands of one caption once in the band menu.</summary>
    Public Sub InitControl(ByVal p_treeController As UniqueGridTreeController, Optional ByVal groupSearchBandsByCaption As Boolean = False)
        m_gridControl = Nothing
        m_treeController = p_treeController
        m_groupSearchBandsByCaption = groupSearchBandsByCaption
        m_selectedTreeBand = If(p_treeController Is Nothing, Nothing, p_treeController.PrimaryBand)
        InitControl_Common(If(p_treeController Is Nothing, Nothing, p_treeController.UltraGridRef), String.Empty, True, False)
        InitControl_BandMenu()
    End Sub

    ''' <summary>
    ''' A custom search over the columns of the manager's table (no grid is filtered): each search
    ''' goes to the manager (its Search event) and to PerformCustomSearch.
    ''' </summary>
    Public Sub InitControl(ByVal p_searchManager As ControlUtilities.GridSearchControlHelper.SearchManager)
        m_gridControl = Nothing
        m_treeController = Nothing
        m_customSearchManager = p_searchManager
        m_doCustomSearch = True
        InitControl_Common(Nothing, String.Empty, True, False)
    End Sub

    Private Sub InitControl_Common(ByVal grid As UltraGrid, ByVal searchText As String, ByVal showSearchBox As Boolean, ByVal lockEditing As Boolean)
        m_uniqueGrid = grid
        m_ultraGrid = grid
        m_showSearchBox = showSearchBox
        m_LockEditing = lockEditing
        txtSearchText.Visible = showSearchBox
        picSearch.Visible = showSearchBox
        If Not String.IsNullOrEmpty(searchText) Then m_SearchText = searchText
        If Not m_isControlInitialized Then txtSearchText.Text = m_SearchText
        m_isInitialized = True
        m_isControlInitialized = True
        RepositionSearchBox()
    End Sub

    Private Sub InitControl_BandMenu()
        BandToSearchToolStripMenuItem.DropDownItems.Clear()
        _bandTools = New List(Of BandToolStripMenuItem)
        If m_treeController Is Nothing OrElse m_treeController.PrimaryBand Is Nothing Then Exit Sub
        Dim bands As New List(Of ZenleMexBand) From {m_treeController.PrimaryBand}
        bands.AddRange(m_treeController.PrimaryBand.GetAllChildBands())
        Dim captions As New HashSet(Of String)
        For Each band In bands
            If m_groupSearchBandsByCaption AndAlso Not captions.Add(band.BandCaption) Then Continue For
            Dim item As New BandToolStripMenuItem(band) With {.Checked = band Is m_selectedTreeBand}
            AddHandler item.Click, AddressOf BandTool_Click
            _bandTools.Add(item)
            BandToSearchToolStripMenuItem.DropDownItems.Add(item)
        Next
        BandToSearchToolStripMenuItem.Visible = _bandTools.Count > 1
    End Sub

    Private Sub BandTool_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As BandToolStripMenuItem = DirectCast(sender, BandToolStripMenuItem)
        m_selectedTreeBand = item.Band
        For Each tool In _bandTools
            tool.Checked = tool Is item
        Next
        DoSearch()
    End Sub

    ''' <summary>Places the search box right of the banner, or at the left when there is no banner.</summary>
    Public Sub RepositionSearchBox()
        Dim left As Integer = If(BannerLabel.Visible, BannerLabel.Right + 8, 5)
        If txtSearchText.Left < left Then txtSearchText.Left = left
        picSearch.Left = txtSearchText.Right + 3
    End Sub

    ''' <summary>Turns the search off (e.g. after the list failed to load).</summary>
    Public Sub DisableSearch()
        Timer1.Stop()
        txtSearchText.Enabled = False
        picSearch.Enabled = False
        llkViewAll.Enabled = False
        PicOpenAdvanced.Enabled = False
    End Sub

#End Region

#Region "Search"

    ''' <summary>The text in the search box.</summary>
    Public Function CurrentText() As String
        Return txtSearchText.Text
    End Function

    ''' <summary>The text of the last search run (Nothing before the first).</summary>
    Public ReadOnly Property SearchText As String
        Get
            Return m_SearchText
        End Get
    End Property

    ''' <summary>Brings the "last search" link in front of the controls that a form laid over the box.</summary>
    Public Sub SendLlkLastSearchBringToFront()
        llkLastSearch.BringToFront()
    End Sub

    ''' <summary>
    ''' The search text as a LIKE pattern: * becomes %, and without StartsWith the text may also
    ''' stand in the middle of a value.
    ''' </summary>
    Public Function GetSearchString(Optional ByVal StartsWith As Boolean = True) As String
        Dim text As String = txtSearchText.Text.Trim().Replace("*"c, "%"c)
        If text = String.Empty Then Return String.Empty
        If Not text.EndsWith("%") Then text &= "%"
        If Not StartsWith AndAlso Not text.StartsWith("%") Then text = "%" & text
        Return text
    End Function

    ''' <summary>Runs the search for the text in the box.</summary>
    Protected Overridable Sub DoSearch()
        Timer1.Stop()
        If m_LockEditing AndAlso m_treeController IsNot Nothing AndAlso m_treeController.HasChanges Then Exit Sub
        Dim before As New EventArgs
        RaiseEvent BeforeSearch(Me, before)
        m_SearchText = txtSearchText.Text
        TurnOnLoading()
        Try
            If m_doCustomSearch Then
                If m_customSearchManager IsNot Nothing Then m_customSearchManager.DoSearch(GetSearchString(StartsWith:=False), m_SearchText)
                RaiseEvent PerformCustomSearch(Me, EventArgs.Empty)
            ElseIf m_treeController IsNot Nothing Then
                m_treeController.Search(If(m_selectedTreeBand, m_treeController.PrimaryBand), m_SearchText)
            Else
                FilterGridRows(m_SearchText, "LIKE")
            End If
            llkLastSearch.Visible = Not String.IsNullOrEmpty(m_SearchText)
        Finally
            TurnOffLoading()
        End Try
        RaiseEvent AfterSearch(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Runs the search with this comparison ("=" finds the values equal to the text, LIKE those that start with it).</summary>
    Public Sub PerformBasicSearch(ByVal comparison As String)
        If m_treeController IsNot Nothing OrElse m_doCustomSearch Then
            DoSearch()
        Else
            FilterGridRows(txtSearchText.Text, comparison)
            RaiseEvent AfterSearch(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>Runs the last search again.</summary>
    Public Sub PerformLastSearch()
        If m_SearchText IsNot Nothing Then txtSearchText.Text = m_SearchText
        DoSearch()
    End Sub

    ''' <summary>
    ''' Keeps the rows of TableToSearch (or the grid's table) that match the text: "Column: value"
    ''' parts match that column, other text any text column. The grid then shows the result.
    ''' </summary>
    Private Sub FilterGridRows(ByVal searchText As String, ByVal comparison As String)
        If m_uniqueGrid Is Nothing Then Exit Sub
        If m_TableToSearch Is Nothing Then
            m_TableToSearch = TryCast(m_uniqueGrid.DataSource, DataTable)
            If m_TableToSearch Is Nothing AndAlso m_gridControl IsNot Nothing Then m_TableToSearch = m_gridControl.GridPrimaryDataTable
        End If
        If m_TableToSearch Is Nothing Then Exit Sub

        Dim view As New DataView(m_TableToSearch) With {.RowFilter = BuildRowFilter(m_TableToSearch, searchText, comparison)}
        m_TableSearchResults = view.ToTable()
        m_uniqueGrid.DataSource = If(String.IsNullOrEmpty(view.RowFilter), CType(m_TableToSearch, Object), m_TableSearchResults)
        RaiseEvent GridFiltered(Me, EventArgs.Empty)
    End Sub

    ''' <summary>The DataView filter for a search text ("" when it keeps every row).</summary>
    Friend Shared Function BuildRowFilter(ByVal table As DataTable, ByVal searchText As String, ByVal comparison As String) As String
        searchText = If(searchText, String.Empty).Trim()
        If searchText = String.Empty Then Return String.Empty
        Dim parts As Dictionary(Of String, TextSearchValue) = TextSearchValue.Parse(searchText)
        Dim filters As New List(Of String)
        If parts.Count > 0 Then
            For Each part In parts.Values
                Dim col As DataColumn = table.Columns.Cast(Of DataColumn).FirstOrDefault(Function(c) String.Equals(c.Caption, part.ColumnCaption, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(c.ColumnName, part.ColumnCaption, StringComparison.OrdinalIgnoreCase))
                If col IsNot Nothing Then filters.Add(ColumnFilter(col, part.Value, comparison))
            Next
            Return String.Join(" AND ", filters)
        End If
        For Each col As DataColumn In table.Columns
            If col.DataType Is GetType(String) Then filters.Add(ColumnFilter(col, searchText, comparison))
        Next
        If filters.Count = 0 Then Return "1 = 0"
        Return "(" & String.Join(" OR ", filters) & ")"
    End Function

    Private Shared Function ColumnFilter(ByVal col As DataColumn, ByVal value As String, ByVal comparison As String) As String
        Dim escaped As String = value.Replace("'", "''").Replace("[", "[[]").Replace("*", "%")
        Dim name As String = "[" & col.ColumnName.Replace("]", "\]") & "]"
        Dim text As String = If(col.DataType Is GetType(String), name, "CONVERT(" & name & ", 'System.String')")
        If comparison = "=" Then Return text & " = '" & value.Replace("'", "''") & "'"
        If Not escaped.EndsWith("%") Then escaped &= "%"
        Return text & " LIKE '" & escaped & "'"
    End Function

    Private Sub TurnOnLoading()
        loadIndicator.Visible = True
        loadIndicator.Active = True
    End Sub

    Private Sub TurnOffLoading()
        loadIndicator.Active = False
        loadIndicator.Visible = False
    End Sub

#End Region

#Region "Advanced search"

    ''' <summary>Opens the panel with one field per searchable column under the search box.</summary>
    Private Sub OpenAdvancedSearch()
        If m_advancedSearchIsOpen Then Exit Sub
        Dim table As DataTable = If(m_TableToSearch, If(m_gridControl IsNot Nothing, m_gridControl.GridPrimaryDataTable, TryCast(If(m_uniqueGrid IsNot Nothing, m_uniqueGrid.DataSource, Nothing), DataTable)))
        If m_treeController IsNot Nothing AndAlso table Is Nothing Then table = If(m_selectedTreeBand, m_treeController.PrimaryBand).PrimaryDataTable
        If table Is Nothing Then Exit Sub

        m_oldHeight = Me.Height
        m_advancedControls = New AdvancedSearchControlsCollection
        m_pnlAdvanced = New Infragistics.Win.Misc.UltraGroupBox With {.Dock = DockStyle.Fill, .Text = "Search by column"}
        m_pnlHoldingAdvanced = New Panel With {.Dock = DockStyle.Top, .AutoScroll = True}
        Dim top As Integer = 20
        For Each col As DataColumn In table.Columns
            If col.DataType Is GetType(Guid) Then Continue For
            Dim label As New Label With {.Text = col.Caption, .Left = 8, .Top = top + 3, .Width = mc_LabelWidth}
            Dim box As New TextBox With {.Left = mc_LabelWidth + 12, .Top = top, .Width = 200}
            AddHandler box.KeyDown, AddressOf AdvancedField_KeyDown
            m_pnlAdvanced.Controls.Add(label)
            m_pnlAdvanced.Controls.Add(box)
            m_advancedControls.Add(New KeyValuePair(Of String, TextBox)(col.Caption, box))
            top += 26
        Next
        m_pnlHoldingAdvanced.Height = Math.Min(top + 10, 300)
        m_pnlHoldingAdvanced.Controls.Add(m_pnlAdvanced)
        Me.Controls.Add(m_pnlHoldingAdvanced)
        m_pnlHoldingAdvanced.BringToFront()
        pnlBasic.SendToBack()
        m_advancedControls.Fill(TextSearchValue.Parse(txtSearchText.Text))

        m_advancedSearchIsOpen = True
        PicOpenAdvanced.Visible = False
        PicCloseAdvanced.Visible = True
        If Me.Dock = DockStyle.Top Then Me.Height = m_oldHeight + m_pnlHoldingAdvanced.Height
    End Sub

    ''' <summary>Closes the advanced panel; its fields are kept in the search text.</summary>
    Private Sub CloseAdvancedSearch()
        If Not m_advancedSearchIsOpen Then Exit Sub
        Me.Controls.Remove(m_pnlHoldingAdvanced)
        m_pnlHoldingAdvanced.Dispose()
        m_pnlHoldingAdvanced = Nothing
        m_pnlAdvanced = Nothing
        m_advancedSearchIsOpen = False
        PicCloseAdvanced.Visible = False
        PicOpenAdvanced.Visible = True
        If Me.Dock = DockStyle.Top AndAlso m_oldHeight > 0 Then Me.Height = m_oldHeight
    End Sub

    ''' <summary>Enter in an advanced field searches with all the fields.</summary>
    Private Sub AdvancedField_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        txtSearchText.Text = m_advancedControls.ToSearchText()
        DoSearch()
    End Sub

#End Region

#Region "Control events"

    Private Sub CustomLink_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles CustomLink.LinkClicked
        RaiseEvent CustomLinkClicked(Me, e)
    End Sub

    Private Sub PicOpenAdvanced_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PicOpenAdvanced.Click
        OpenAdvancedSearch()
    End Sub

    Private Sub PicCloseAdvanced_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PicCloseAdvanced.Click
        If m_advancedControls IsNot Nothing Then txtSearchText.Text = m_advancedControls.ToSearchText()
        CloseAdvancedSearch()
    End Sub

    ''' <summary>The pause after typing is over: search for what was typed.</summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        DoSearch()
    End Sub

    ''' <summary>"Show All": clears the search text and shows every row again.</summary>
    Private Sub llkViewAll_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llkViewAll.LinkClicked
        m_loadingNewSearch = True
        Try
            txtSearchText.Text = String.Empty
        Finally
            m_loadingNewSearch = False
        End Try
        If m_advancedControls IsNot Nothing Then m_advancedControls.Fill(New Dictionary(Of String, TextSearchValue))
        DoSearch()
        RaiseEvent ClearButtonClick(Me, EventArgs.Empty)
    End Sub

    Private Sub llkLastSearch_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llkLastSearch.LinkClicked
        PerformLastSearch()
    End Sub

    Private Sub picSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picSearch.Click
        DoSearch()
    End Sub

    ''' <summary>Enter searches at once, Escape clears the box, Down moves into the list.</summary>
    Private Sub txtSearchText_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearchText.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.SuppressKeyPress = True
                DoSearch()
            Case Keys.Escape
                e.SuppressKeyPress = True
                txtSearchText.Text = String.Empty
            Case Keys.Down
                If m_uniqueGrid IsNot Nothing AndAlso m_uniqueGrid.Rows.Count > 0 Then
                    e.Handled = True
                    m_uniqueGrid.Focus()
                    m_uniqueGrid.ActiveRow = m_uniqueGrid.Rows(0)
                End If
        End Select
    End Sub

    Private Sub txtSearchText_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearchText.KeyUp
        RaiseEvent KeyUpEvent(Me, e)
    End Sub

    ''' <summary>Leaving the box runs the search still waiting for the typing pause and hides the key hint.</summary>
    Private Sub txtSearchText_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearchText.Leave
        KeyboardShortcutHint.Visible = False
        If Timer1.Enabled Then DoSearch()
    End Sub

    ''' <summary>Typing (re)starts the pause after which the search runs.</summary>
    Private Sub txtSearchText_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearchText.TextChanged
        If m_loadingNewSearch OrElse Not m_isInitialized OrElse Not txtSearchText.Focused Then Exit Sub
        KeyboardShortcutHint.Visible = True
        Timer1.Stop()
        Timer1.Start()
    End Sub

#End Region

End Class
