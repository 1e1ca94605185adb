Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors

''' <summary>
''' The SelectByGroup user control is created to use with a windows form.
''' </summary>
''' <remarks></remarks>
Public Class SelectByGroup
    '*****************************************************************************
    '
    'Public Events
    '
    '*****************************************************************************
    ''' <summary>
    ''' Used to notify the client the user has selected a record in the grid
    ''' </summary>
    ''' <remarks></remarks>
    Public Event RowSelected(ByVal sender As Object, ByVal e As UniqueUltraGridRowSelectedEventArgs)


    '*****************************************************************************
    '
    'Private Mmebers
    '
    '*****************************************************************************

    ''' <summary>
    ''' Local DataSet to work with.
    ''' </summary>
    ''' <remarks></remarks>
    Private m_ds As DataSet

    ''' <summary>
    ''' Local ModelState to work with.
    ''' </summary>
    ''' <remarks></remarks>
    Private m_modState As Unique.Utilities.ModelState

    ''' <summary>
    ''' Guid of currently selected row.  Empty Guid means no row is selected.
    ''' </summary>
    ''' <remarks></remarks>
    Private m_selectedRowGuid As Guid

    Private m_dataLoaded As New Collections.Specialized.HybridDictionary

    Private m_performRowExpanded As Boolean = True

    Friend WithEvents groupComboBox As UltraComboEditor
    Friend WithEvents toolTip1 As New ToolTip()

    '*****************************************************************************
    '
    'Protected methods
    '
    '*****************************************************************************
    Protected Sub AddRowExpandedHandler()
        m_performRowExpanded = True
    End Sub
    Public Sub ClearAllReadyLoadedData()
        ' After clearing, every group reads as not loaded on its next AllDataLoaded access.
        m_dataLoaded.Clear()
    End Sub
    Protected Overridable Sub FilterGrid(ByVal sender As Object, ByVal e As EventArgs)
        Dim searchText As String = Me.GridSearchControl1.GetSearchString()
        ' This works only after a LoadGrid has bound a DataView. The search string is used as a
        ' RowFilter expression, so it must be valid filter syntax.
        Dim dv As DataView = CType(Me.UniqueUltraGrid1.DataSource, DataView)
        dv.RowFilter = searchText
    End Sub

    Protected Function GetLongestTextLength(ByVal table As DataTable, ByVal columnName As String) As Integer
        Using g As Graphics = Me.groupComboBox.CreateGraphics()
        Dim maxLength As Integer = 0
        For Each row As DataRow In table.Rows
            Dim tempSize As SizeF = g.MeasureString(row(columnName).ToString(), groupComboBox.Font)
            If tempSize.Width > maxLength Then
                maxLength = CInt(tempSize.Width)
            End If

        Next
        ' The 25 pixels are padding beyond the widest text. For example, a widest item of 170.4 px
        ' gives 170 + 25 = 195. An empty table gives 25.
        Return maxLength + 25
        End Using
    End Function
    ''' <summary>
    ''' Name of the table to search in GridSearchControl
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Function GetNameOfTableToSearch() As String
        'Default table
        Return String.Empty
    End Function

    Protected Overridable Sub GroupChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub
    Private Sub groupComboBox_GroupChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        'assign the tooltip accordingly.
        toolTip1.SetToolTip(groupComboBox, groupComboBox.Text)
        GroupChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Initialize the GridSearchControl
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub InitSearchControl()
        'Index 0 is default table
        Dim tableToSearch As String = GetNameOfTableToSearch()
        Dim index As Integer
        ' An empty name means the first table. A non-empty name is looked up in m_ds, so
        ' GridDataSource must be set first.
        If tableToSearch = String.Empty Then
            index = 0
        Else
            index = Me.m_ds.Tables.IndexOf(tableToSearch)
        End If
        GridSearchControl1.InitControl(Me.UniqueUltraGrid1, True, index)

    End Sub

    Protected Overridable Sub LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

    End Sub
    ''' <summary>
    ''' Load Grid Data and Search Control
    ''' Must override in Derived Class to pass appropriate parameter
    ''' </summary>
    ''' <param name="modState"></param>
    ''' <remarks></remarks>
    Public Overridable Sub LoadGrid(ByRef modState As Unique.Utilities.ModelState)

        AfterLoadGrid()

    End Sub

    Protected Overridable Sub AfterLoadGrid()
        Me.InitSearchControl()
        'now that all components  are initialized, we can reference them
        Me.groupComboBox.Location = New System.Drawing.Point(GridSearchControl1.BannerLabel.Left + GridSearchControl1.BannerLabel.Width, GridSearchControl1.txtSearchText.Top)

        'set the grid properties.
        SetGridProperties()
        ' Each call adds another handler, so calling AfterLoadGrid twice makes LinkClicked,
        ' GroupChanged and the reposition run twice per event.
        AddHandler GridSearchControl1.CustomLinkClicked, AddressOf LinkClicked
        AddHandler Me.groupComboBox.ValueChanged, AddressOf groupComboBox_GroupChanged
        AddHandler GridSearchControl1.BannerLabel.SizeChanged, AddressOf Me.BannerLabel_SizeChanged

    End Sub

    Friend Sub LoadGrid(ByRef modState As Unique.Utilities.ModelState, ByVal hideGroupRelatedInfo As Boolean, ByVal hideNextLink As Boolean)

        If hideGroupRelatedInfo = False Then
            ' With group info hidden, no ValueChanged handler is attached, so GroupChanged is
            ' never called for this load path.
            AddHandler Me.groupComboBox.ValueChanged, AddressOf groupComboBox_GroupChanged
        Else
            groupComboBox.Visible = False
        End If

        If hideNextLink = False Then
            AddHandler GridSearchControl1.CustomLinkClicked, AddressOf LinkClicked
        Else
            GridSearchControl1.CustomLinkVisible = False
        End If


        WinController.TransferControl(modState)

        Dim tableToLoad As DataTable

        ' A "DataSet" entry wins over a "DataTable" entry, and only its first table is shown. With
        ' neither key present the load fails before the grid is touched.
        If (modState.HashTable.Contains("DataSet")) Then
            tableToLoad = CType(modState.HashTable("DataSet"), DataSet).Tables(0)

        ElseIf (modState.HashTable.Contains("DataTable")) Then
            tableToLoad = CType(modState.HashTable("DataTable"), DataTable)
        Else
            Throw New InvalidOperationException("Could not find list to load")
        End If

        ' The grid is always bound to a DataView, because FilterGrid and MergeChildRecords cast
        ' DataSource back to DataView.
        Dim dv As DataView = New DataView(tableToLoad)
        UniqueUltraGrid1.DataSource = dv
        ' Both panels fill the same area below the search bar. Showing the grid hides the "Search
        ' for a record or Click Here" prompt.
        gridPanel.Visible = True
        loadPanel.Visible = False
        ' These run after binding because SetGridProperties walks the bound band's columns, and
        ' the search control is given the bound grid.
        InitSearchControl()
        SetGridProperties()
    End Sub

    Protected Sub MergeChildRecords(ByVal dataSet As DataSet)

        Dim dt As DataTable = CType(UniqueUltraGrid1.DataSource, DataView).Table
        ' Rows.Find needs a primary key. If the table has none, GUID is made the key so the lookup
        ' below can run.
        If dt.PrimaryKey.Length = 0 Then dt.PrimaryKey = New DataColumn() {dt.Columns("GUID")}

        ' Only the table named by GetNameOfTableToSearch is merged. Other tables in the passed
        ' DataSet are ignored.
        For Each subRow As DataRow In dataSet.Tables(GetNameOfTableToSearch()).Rows
            ' Rows whose GUID is already in the grid table are skipped, so merging the same child
            ' set twice adds no duplicates.
            Dim row = dt.Rows.Find(subRow("GUID"))
            If row Is Nothing Then dt.ImportRow(subRow)
        Next
    End Sub
    ''' <summary>
    ''' Initialize SelectByGroup control
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' The banner auto-sizes to its text, so its width changes with BannerText.
        ' BannerLabel_SizeChanged then moves the combo to follow it.
        Me.GridSearchControl1.BannerLabel.AutoSize = True

        Me.GridSearchControl1.DoCustomSearch = True

        'things we would not want a custom search as we will filter the directy dataview
        AddHandler Me.GridSearchControl1.PerformCustomSearch, AddressOf FilterGrid

        'add the combo box here.
        groupComboBox = New UltraComboEditor()
        GridSearchControl1.pnlBasic.SuspendLayout()
        Me.groupComboBox.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.VisualStudio2005
        Me.groupComboBox.DropDownStyle = Infragistics.Win.DropDownStyle.DropDown
        Me.groupComboBox.Width = 200
        Me.groupComboBox.TabIndex = 0
        GridSearchControl1.pnlBasic.Controls.Add(Me.groupComboBox)
        'turn off the visibility of the dropdown menu.
        Me.GridSearchControl1.ContextMenuStrip1.Visible = False
        ' With the search dropdown hidden, the group combo takes its place in the panel.
        Me.GridSearchControl1.searchDropdown.Visible = False

        GridSearchControl1.pnlBasic.ResumeLayout()

        'Because we need to wait for the client to inform us what type of grid they want, we do NOT
        'load the gridSearchControl or the UniqueUltraGrid until the LoadGrid method has been called.

        UniqueUltraGrid1.DisplayLayout.Override.HeaderClickAction = HeaderClickAction.SortSingle
    End Sub


    Protected Sub RemoveRowExpandedHandler()
        m_performRowExpanded = False
    End Sub
    Protected Overridable Sub SetGridProperties()
        Dim columnEnumerator As ColumnEnumerator = UniqueUltraGrid1.Rows.Band.Columns.GetEnumerator()
        While columnEnumerator.MoveNext

            columnEnumerator.Current.CellActivation = Activation.ActivateOnly
            columnEnumerator.Current.CellClickAction = CellClickAction.RowSelect
        End While
    End Sub

    Protected Overridable Sub ViewAllClicked()

    End Sub
    Protected Overridable Sub AfterRowClick(ByVal sender As Object, ByVal e As EventArgs)
        If Me.UniqueUltraGrid1.Selected.Rows.Count >= 1 Then
            'get the guid of the selected row
            m_selectedRowGuid = If(IsNothing(Me.UniqueUltraGrid1.Selected.Rows(0).Cells("GUID").Value), New Guid(), CType(Me.UniqueUltraGrid1.Selected.Rows(0).Cells("GUID").Value, Guid))
            RaiseRowSelectedEvent(sender, New UniqueUltraGridRowSelectedEventArgs(Me.UniqueUltraGrid1.Selected.Rows(0)))
        End If
    End Sub
    Protected Sub BannerLabel_SizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.groupComboBox.Location = New System.Drawing.Point(Me.GridSearchControl1.BannerLabel.Left + Me.GridSearchControl1.BannerLabel.Width, Me.GridSearchControl1.txtSearchText.Top)


    End Sub

    Protected Overridable Sub BeforeRowExpanded(ByVal sender As Object, ByVal e As CancelableRowEventArgs)

    End Sub
    Private Sub GridSearchControl1_GridFilter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridSearchControl1.GridFiltered
        ' Column activation and click action are applied again after every filter.
        SetGridProperties()
    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ViewAllClicked()
    End Sub

    Protected Sub RaiseRowSelectedEvent(ByVal sender As Object, ByVal e As UniqueUltraGridRowSelectedEventArgs)
        RaiseEvent RowSelected(sender, e)
    End Sub

    Private Sub UniqueUltraGrid1_BeforeRowExpanded(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles UniqueUltraGrid1.BeforeRowExpanded
        ' RemoveRowExpandedHandler keeps the grid event hooked but stops it reaching the
        ' overridable BeforeRowExpanded until AddRowExpandedHandler is called.
        If m_performRowExpanded Then
            BeforeRowExpanded(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' This handles cell double-clicks, not single clicks. Nothing happens without both an active
    ''' row and a selected row.
    ''' </summary>
    Private Sub UniqueUltraGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UniqueUltraGrid1.DoubleClickCell
        If Me.UniqueUltraGrid1.ActiveRow Is Nothing Then
            Return
        ElseIf UniqueUltraGrid1.Selected.Rows.Count = 0 Then
            Return
        End If


        Dim selectedGuid = If(IsNothing(Me.UniqueUltraGrid1.Selected.Rows(0).Cells("GUID").Value), New Guid(), CType(Me.UniqueUltraGrid1.Selected.Rows(0).Cells("GUID").Value, Guid))

        AfterRowClick(sender, e)
    End Sub
    '*****************************************************************************
    '
    'Public Properties
    '
    '*****************************************************************************
    ''' <summary>
    ''' Determines  whether all the data for a particular Group is loaded
    ''' </summary>
    ''' <value>A Boolean. Whether all the data for a particular Group is loaded</value>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> Protected Default Property [AllDataLoaded]( _
        ByVal groupGuid As Guid) As Boolean
        Get
            ' Reading an unknown group records it as False, so the getter also adds to
            ' m_dataLoaded and a never-set group always reads as not loaded.
            If Not m_dataLoaded.Contains(groupGuid) Then
                m_dataLoaded.Add(groupGuid, False)
            End If
            Return CType(m_dataLoaded(groupGuid), Boolean)
        End Get
        Set(ByVal Value As Boolean)
            If m_dataLoaded.Contains(groupGuid) Then
                m_dataLoaded(groupGuid) = Value
            Else
                m_dataLoaded.Add(groupGuid, Value)
            End If

        End Set
    End Property

    <System.ComponentModel.CategoryAttribute("Appearance")> Public Property [BannerText]() As String
        Get
            Return Me.GridSearchControl1.BannerLabelText
        End Get

        Set(ByVal Value As String)
            Me.GridSearchControl1.BannerLabelText = Value
        End Set
    End Property

    ''' <summary>
    ''' DataSet which backs the grid control
    ''' </summary>
    ''' <value>The grid</value>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> Public Property GridDataSource() As DataSet
        Get
            Return m_ds
        End Get

        Protected Set(ByVal value As DataSet)
            m_ds = value
        End Set
    End Property

    ''' <summary>
    ''' ModelState which backs the grid.
    ''' </summary>
    ''' <value>The ModelState.</value>
    ''' <remarks>ListModelState gets and sets the ModelState which backs the grid control.</remarks>
    Protected Property [ListModelState]() As Unique.Utilities.ModelState
        Get
            Return m_modState
        End Get

        Set(ByVal Value As Unique.Utilities.ModelState)
            m_modState = Value
        End Set
    End Property
End Class
