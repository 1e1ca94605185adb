Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The client's list grid: an UltraGrid that shows one table of a DataSet, either given
''' (InitControl with a DataSet) or loaded through the client facade with a list ModelState
''' (InitControl with a ModelState, LoadDataAsync). It formats the columns from the DataSet
''' (captions, hidden and read-only columns), lets the user group by columns when AllowCustomGroupBy
''' is set, and passes on the grid events the forms handle.
''' </summary>
Partial Public Class GridControl
    Inherits UserControl
    Implements Unique.Utilities.BaseClass.IWaitConfigCustom

    ''' <summary>Raised after the user changes the columns the rows are grouped by.</summary>
    Public Class OutlookGroupByChangedEventArgs
        Inherits EventArgs

        Private ReadOnly m_columnKeys As String

        Public Sub New(ByVal p_columnKeys As String)
            m_columnKeys = p_columnKeys
        End Sub

        ''' <summary>The keys of the group-by columns, comma separated, in grouping order.</summary>
        Public ReadOnly Property ColumnKeys As String
            Get
                Return m_columnKeys
            End Get
        End Property
    End Class

    Public Event DoubleClickRow(ByVal sender As Object, ByVal e As DoubleClickRowEventArgs)
    Public Event AfterSelectChange(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs)
    Public Event BeforeSelectChange(ByVal sender As Object, ByVal e As BeforeSelectChangeEventArgs)
    Public Event GridCellChange(ByVal sender As Object, ByVal e As CellEventArgs)
    Public Event GridAfterRowActivate(ByVal sender As Object, ByVal e As RowEventArgs)
    Public Event GridClick(ByVal sender As Object, ByVal e As EventArgs)
    Public Event initGrid(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs)
    Public Event OutlookGroupByChanged(ByVal sender As Object, ByVal e As OutlookGroupByChangedEventArgs)
    ''' <summary>Raised after data was loaded and shown (also after LoadDataAsync).</summary>
    Public Event DataLoaded(ByVal sender As Object, ByVal e As EventArgs)

    Friend WithEvents uGrid As UltraGrid
    ''' <summary>The load indicator, shown over the grid while a load runs (forms may hide it themselves).</summary>
    Friend WithEvents RotatingCircle1 As Unique.CAIRS.UI.RotatingCircle
    Private m_dataset As DataSet
    Private m_originalModelState As Unique.Utilities.ModelState
    Private m_selectedTableIndex As Integer
    Private m_editable As Boolean
    Private m_setExtendedProperties As Boolean = True
    Private m_dataInitialized As Boolean
    Private m_loadException As Exception
    Private m_allowCustomGroupBy As Boolean
    Private m_groupByBand As UltraGridBand
    Private m_showRowSelectors As DefaultableBoolean = DefaultableBoolean.Default
    Private m_allowUpdate As DefaultableBoolean = DefaultableBoolean.Default
    Private m_selectTypeEditableRow As SelectType = SelectType.Default
    Private m_selectTypeReadOnlyRow As SelectType = SelectType.Default
    Private m_loading As Boolean

    Public Sub New()
        MyBase.New()
        uGrid = New UltraGrid With {.Name = "uGrid", .Dock = DockStyle.Fill}
        RotatingCircle1 = New Unique.CAIRS.UI.RotatingCircle With {.Name = "RotatingCircle1", .Size = New Size(40, 40), .Anchor = AnchorStyles.None, .Visible = False}
        Me.Controls.Add(RotatingCircle1)
        Me.Controls.Add(uGrid)
    End Sub

#Region "Properties"

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public ReadOnly Property UltraGrid As UltraGrid
        Get
            Return uGrid
        End Get
    End Property

    ''' <summary>The grid's active row (Nothing when none).</summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public ReadOnly Property ActiveRow As UltraGridRow
        Get
            Return uGrid.ActiveRow
        End Get
    End Property

    ''' <summary>The data shown (Nothing until loaded). Setting it shows its first table.</summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public Property GridDataset As DataSet
        Get
            Return m_dataset
        End Get
        Set(value As DataSet)
            If value Is Nothing Then
                m_dataset = Nothing
                m_dataInitialized = False
                uGrid.DataSource = Nothing
            Else
                BindData(value, 0)
            End If
        End Set
    End Property

    ''' <summary>The table of GridDataset the grid shows (Nothing when none is loaded).</summary>
    Public ReadOnly Property GridPrimaryDataTable As DataTable
        Get
            If m_dataset Is Nothing OrElse m_selectedTableIndex >= m_dataset.Tables.Count Then Return Nothing
            Return m_dataset.Tables(m_selectedTableIndex)
        End Get
    End Property

    ''' <summary>The list ModelState the grid was initialized with (Nothing for a given DataSet).</summary>
    Public ReadOnly Property OriginalModelState As Unique.Utilities.ModelState
        Get
            Return m_originalModelState
        End Get
    End Property

    Public ReadOnly Property SelectedTableIndex As Integer
        Get
            Return m_selectedTableIndex
        End Get
    End Property

    Public ReadOnly Property DataInitialized As Boolean
        Get
            Return m_dataInitialized
        End Get
    End Property

    ''' <summary>
    ''' The error of the last load (Nothing when it succeeded). A form may set it to show a message
    ''' in the emptied grid instead of rows (e.g. "(Search to view results.)"); Nothing clears it.
    ''' </summary>
    Public Property LoadException As Exception
        Get
            Return m_loadException
        End Get
        Set(value As Exception)
            m_loadException = value
            If value IsNot Nothing Then ClearGridContents(value.Message, True)
        End Set
    End Property

    ''' <summary>The same as LoadException.</summary>
    Public ReadOnly Property Exception As Exception
        Get
            Return m_loadException
        End Get
    End Property

    ''' <summary>True when the data shown has changes not yet saved.</summary>
    Public ReadOnly Property HasChanges As Boolean
        Get
            uGrid.UpdateData()
            Return m_dataset IsNot Nothing AndAlso m_dataset.HasChanges()
        End Get
    End Property

    ''' <summary>No wait indicator is shown while loading.</summary>
    Public Property SkipLoadIndicator As Boolean Implements Unique.Utilities.BaseClass.IWaitConfigCustom.SkipLoadIndicator

    ''' <summary>The text shown in the group-by area.</summary>
    Public Property GroupByCaption As String
        Get
            Return uGrid.DisplayLayout.GroupByBox.Prompt
        End Get
        Set(value As String)
            uGrid.DisplayLayout.GroupByBox.Prompt = value
        End Set
    End Property

    ''' <summary>Whether grouping by a column also groups the association rows of that column.</summary>
    Public Property UseGroupByForColumnAssociation As Boolean = True

    ''' <summary>Arrow keys move between rows and Enter opens the row, as in a list.</summary>
    Public Property ManageKeyboardBehavior As Boolean

    ''' <summary>Lets the user group the rows by dragging columns into the group-by area.</summary>
    Public Property AllowCustomGroupBy As Boolean
        Get
            Return m_allowCustomGroupBy
        End Get
        Set(value As Boolean)
            m_allowCustomGroupBy = value
            ApplyGroupBy()
        End Set
    End Property

    ''' <summary>The band the rows are grouped in (Nothing: the first band).</summary>
    Public Property GroupByBand As UltraGridBand
        Get
            Return m_groupByBand
        End Get
        Set(value As UltraGridBand)
            m_groupByBand = value
            ApplyGroupBy()
        End Set
    End Property

    Public Property ShowRowSelectors As DefaultableBoolean
        Get
            Return m_showRowSelectors
        End Get
        Set(value As DefaultableBoolean)
            m_showRowSelectors = value
            uGrid.DisplayLayout.Override.RowSelectors = value
        End Set
    End Property

    Public Property AllowUpdate As DefaultableBoolean
        Get
            Return m_allowUpdate
        End Get
        Set(value As DefaultableBoolean)
            m_allowUpdate = value
            uGrid.DisplayLayout.Override.AllowUpdate = value
        End Set
    End Property

    ''' <summary>How rows are selected when the grid can be edited.</summary>
    Public Property SelectTypeEditableRow As SelectType
        Get
            Return m_selectTypeEditableRow
        End Get
        Set(value As SelectType)
            m_selectTypeEditableRow = value
            ApplySelectType()
        End Set
    End Property

    ''' <summary>How rows are selected when the grid is read-only.</summary>
    Public Property SelectTypeReadOnlyRow As SelectType
        Get
            Return m_selectTypeReadOnlyRow
        End Get
        Set(value As SelectType)
            m_selectTypeReadOnlyRow = value
            ApplySelectType()
        End Set
    End Property

#End Region

#Region "Loading"

    ''' <summary>
    ''' Shows a DataSet: the table at SelectedTable, editable or read-only; setExtendedProperties
    ''' formats the columns from the DataSet.
    ''' </summary>
    Public Sub InitControl(ByVal dataSource As DataSet, Optional ByVal editable As Boolean = False, Optional ByVal SelectedTable As Integer = 0, Optional ByVal DoSetExtendedProperties As Boolean = True)
        m_originalModelState = Nothing
        m_editable = editable
        m_setExtendedProperties = DoSetExtendedProperties
        m_loadException = Nothing
        BindData(dataSource, SelectedTable)
    End Sub

    ''' <summary>
    ''' Initializes the grid with a list ModelState: initializeGrid makes it editable,
    ''' FormatDefaultColumns formats the columns from the loaded DataSet, and loadDataOnInit loads
    ''' the rows now (else LoadDataAsync or LoadData loads them later).
    ''' </summary>
    Public Sub InitControl(ByRef modState As Unique.Utilities.ModelState, Optional ByVal initializeGrid As Boolean = False, Optional ByVal FormatDefaultColumns As Boolean = True, Optional ByVal loadDataOnInit As Boolean = True)
        m_originalModelState = modState
        m_editable = initializeGrid
        m_setExtendedProperties = FormatDefaultColumns
        m_loadException = Nothing
        If loadDataOnInit Then LoadData()
    End Sub

    ''' <summary>
    ''' Loads the rows of the list ModelState through the client facade and shows them. Returns
    ''' False when the load failed (LoadException tells why; the grid then shows the error).
    ''' </summary>
    Public Function LoadData() As Boolean
        If m_originalModelState Is Nothing Then Return False
        Dim model As Unique.Utilities.ModelState = m_originalModelState.ShallowCopy()
        TurnOnWait()
        Try
            WinController.TransferControlNoUI(model)
            BindData(TryCast(model.HashTable("DataSet"), DataSet), 0)
            Return True
        Catch ex As Exception
            LoadFailed(ex)
            Return False
        Finally
            TurnOffWait()
        End Try
    End Function

    ''' <summary>Loads the rows of the list ModelState in the background and shows them when they come.</summary>
    Public Sub LoadDataAsync()
        If m_originalModelState Is Nothing Then Exit Sub
        Dim model As Unique.Utilities.ModelState = m_originalModelState.ShallowCopy()
        TurnOnWait()
        WinController.TransferControlAsync(model, AddressOf LoadDataAsyncCompleted)
    End Sub

    Private Sub LoadDataAsyncCompleted(ByVal sender As Object, ByVal model As Unique.Utilities.ModelState)
        If Me.IsDisposed Then Exit Sub
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of Object, Unique.Utilities.ModelState)(AddressOf LoadDataAsyncCompleted), sender, model)
            Exit Sub
        End If
        TurnOffWait()
        If model.Exception IsNot Nothing Then
            LoadFailed(model.Exception)
        Else
            BindData(TryCast(model.HashTable("DataSet"), DataSet), 0)
        End If
    End Sub

    Private Sub LoadFailed(ByVal ex As Exception)
        m_loadException = ex
        ClearGridContents("An error occurred while loading the data: " & ex.Message, True)
    End Sub

    Private Sub BindData(ByVal ds As DataSet, ByVal tableIndex As Integer)
        m_loading = True
        Try
            m_dataset = ds
            m_selectedTableIndex = tableIndex
            m_loadException = Nothing
            If ds Is Nothing OrElse tableIndex < 0 OrElse tableIndex >= ds.Tables.Count Then
                uGrid.DataSource = Nothing
                m_dataInitialized = False
                Exit Sub
            End If
            uGrid.Text = String.Empty
            uGrid.DataSource = ds.Tables(tableIndex)
            FormatColumns()
            ApplySelectType()
            ApplyGroupBy()
            m_dataInitialized = True
        Finally
            m_loading = False
        End Try
        RaiseEvent DataLoaded(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Column captions come from the DataTable; with extended properties, columns marked hidden
    ''' (IsHidden, or not visible to the user) are hidden and those marked read-only (IsReadOnly,
    ''' or read-only in the table) cannot be edited. GUID columns are hidden.
    ''' </summary>
    Private Sub FormatColumns()
        Dim table As DataTable = GridPrimaryDataTable
        If table Is Nothing OrElse uGrid.DisplayLayout.Bands.Count = 0 Then Exit Sub
        Dim band As UltraGridBand = uGrid.DisplayLayout.Bands(0)
        band.Override.AllowUpdate = If(m_editable, DefaultableBoolean.True, DefaultableBoolean.False)
        For Each dc As DataColumn In table.Columns
            If Not band.Columns.Exists(dc.ColumnName) Then Continue For
            Dim col As UltraGridColumn = band.Columns(dc.ColumnName)
            col.Header.Caption = dc.Caption
            If dc.DataType Is GetType(Guid) Then col.Hidden = True
            If m_setExtendedProperties Then
                If ExtendedFlag(dc, "IsHidden") OrElse (dc.ExtendedProperties.Contains("VisibleToUser") AndAlso Not ExtendedFlag(dc, "VisibleToUser")) Then col.Hidden = True
                If ExtendedFlag(dc, "IsReadOnly") OrElse dc.ReadOnly Then col.CellActivation = Activation.NoEdit
            End If
        Next
    End Sub

    Private Shared Function ExtendedFlag(ByVal dc As DataColumn, ByVal key As String) As Boolean
        If Not dc.ExtendedProperties.Contains(key) Then Return False
        Dim value As Object = dc.ExtendedProperties(key)
        If value Is Nothing OrElse IsDBNull(value) Then Return False
        Dim flag As Boolean
        Return Boolean.TryParse(value.ToString(), flag) AndAlso flag
    End Function

    Private Sub ApplySelectType()
        uGrid.DisplayLayout.Override.SelectTypeRow = If(m_editable, m_selectTypeEditableRow, m_selectTypeReadOnlyRow)
    End Sub

    Private Sub ApplyGroupBy()
        If m_allowCustomGroupBy Then
            uGrid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
            uGrid.DisplayLayout.GroupByBox.Hidden = False
        Else
            uGrid.DisplayLayout.GroupByBox.Hidden = True
        End If
    End Sub

    ''' <summary>The keys of the columns the rows are grouped by, comma separated.</summary>
    Public Function GetGroupByColumnKeys() As String
        If uGrid.DisplayLayout.Bands.Count = 0 Then Return String.Empty
        Dim band As UltraGridBand = If(m_groupByBand, uGrid.DisplayLayout.Bands(0))
        Dim keys As New List(Of String)
        If uGrid.DisplayLayout.ViewStyleBand <> ViewStyleBand.OutlookGroupBy Then Return String.Empty
        For Each col As UltraGridColumn In band.SortedColumns
            keys.Add(col.Key)
        Next
        Return String.Join(",", keys)
    End Function

    ''' <summary>Empties the grid and shows a text in it instead (e.g. "(no data loaded)" or an error).</summary>
    Public Sub ClearGridContents(Optional ByVal gridText As String = "(no data loaded)", Optional ByVal setForStandardGrid As Boolean = True)
        m_dataset = Nothing
        m_dataInitialized = False
        uGrid.DataSource = Nothing
        uGrid.Text = gridText
        If setForStandardGrid Then
            uGrid.DisplayLayout.GroupByBox.Hidden = True
            uGrid.DisplayLayout.ViewStyleBand = ViewStyleBand.Vertical
        End If
    End Sub

    ''' <summary>
    ''' Saves the changes of an editable grid with the save action of its list (the list key's
    ''' class with the UPDATE action). Returns True when there was nothing to save.
    ''' </summary>
    Public Function SaveData() As Boolean
        If Not HasChanges Then Return True
        If m_originalModelState Is Nothing Then Return False
        Dim saveKey As String = m_originalModelState.ActionKey.Split("."c)(0) & ".UPDATE"
        Dim model As New Unique.Utilities.ModelState(saveKey)
        model.HashTable("DataSet") = m_dataset.GetChanges()
        If Not WinController.TransferControl(model, Me.FindForm(), True) Then Return False
        m_dataset.AcceptChanges()
        Return True
    End Function

#End Region

#Region "Wait indicator"

    Public Sub TurnOnWait() Implements Unique.Utilities.BaseClass.IWaitConfigCustom.TurnOnWait
        If SkipLoadIndicator Then Exit Sub
        Me.UseWaitCursor = True
        RotatingCircle1.Location = New Point(Math.Max(0, (Me.ClientSize.Width - RotatingCircle1.Width) \ 2), Math.Max(0, (Me.ClientSize.Height - RotatingCircle1.Height) \ 2))
        RotatingCircle1.Visible = True
        RotatingCircle1.BringToFront()
        RotatingCircle1.Active = True
    End Sub

    ''' <summary>Shows the load indicator while the grid's changes are being saved.</summary>
    Public Sub BeforeSaveData() Implements Unique.CoreBase.Binding.General.IBindingTarget.BeforeSaveData
        TurnOnWait()
    End Sub

    ''' <summary>Ends the grid's loading (or saving) state: the load indicator goes away.</summary>
    Public Sub AfterLoadData() Implements Unique.CoreBase.Binding.General.IBindingTarget.AfterLoadData
        TurnOffWait()
    End Sub

    Public Sub TurnOffWait() Implements Unique.Utilities.BaseClass.IWaitConfigCustom.TurnOffWait
        Me.UseWaitCursor = False
        RotatingCircle1.Active = False
        RotatingCircle1.Visible = False
    End Sub

#End Region

#Region "Grid events"

    Private Sub uGrid_DoubleClickRow(ByVal sender As Object, ByVal e As DoubleClickRowEventArgs) Handles uGrid.DoubleClickRow
        RaiseEvent DoubleClickRow(Me, e)
    End Sub

    Private Sub uGrid_AfterSelectChange(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs) Handles uGrid.AfterSelectChange
        RaiseEvent AfterSelectChange(Me, e)
    End Sub

    Private Sub uGrid_BeforeSelectChange(ByVal sender As Object, ByVal e As BeforeSelectChangeEventArgs) Handles uGrid.BeforeSelectChange
        RaiseEvent BeforeSelectChange(Me, e)
    End Sub

    Private Sub uGrid_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles uGrid.CellChange
        RaiseEvent GridCellChange(Me, e)
    End Sub

    Private Sub uGrid_AfterRowActivate(ByVal sender As Object, ByVal e As EventArgs) Handles uGrid.AfterRowActivate
        If uGrid.ActiveRow Is Nothing Then Exit Sub
        RaiseEvent GridAfterRowActivate(Me, New RowEventArgs(uGrid.ActiveRow))
    End Sub

    Private Sub uGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uGrid.Click
        RaiseEvent GridClick(Me, e)
    End Sub

    Private Sub uGrid_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles uGrid.InitializeLayout
        RaiseEvent initGrid(Me, e)
    End Sub

    Private Sub uGrid_AfterSortChange(ByVal sender As Object, ByVal e As BandEventArgs) Handles uGrid.AfterSortChange
        If m_loading OrElse Not m_allowCustomGroupBy Then Exit Sub
        RaiseEvent OutlookGroupByChanged(Me, New OutlookGroupByChangedEventArgs(GetGroupByColumnKeys()))
    End Sub

    Private Sub uGrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles uGrid.KeyDown
        If Not ManageKeyboardBehavior OrElse uGrid.ActiveRow Is Nothing Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Up
                uGrid.PerformAction(UltraGridAction.PrevRow)
                e.Handled = True
            Case Keys.Down
                uGrid.PerformAction(UltraGridAction.NextRow)
                e.Handled = True
            Case Keys.Enter
                RaiseEvent DoubleClickRow(Me, New DoubleClickRowEventArgs(uGrid.ActiveRow, RowArea.Cell))
                e.Handled = True
        End Select
    End Sub

#End Region

End Class
