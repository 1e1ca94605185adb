Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid

Namespace ControlUtilities

    ''' <summary>
    ''' The drop-down panel of a grid cell picker (NumberDropDown, CAIRSPortDropDown): a search box
    ''' with a group choice (GridSearchControlByDropDown1, its list from DropDownDataSource) over a
    ''' result grid (UniqueUltraGrid1). A search runs the GridDataSource list action with the search
    ''' text ("SearchText") and the chosen group (under the group key the list action reads) and
    ''' shows the rows it returns; double-clicking a row, or Enter on the active row, raises
    ''' RowSelected with that row.
    ''' </summary>
    Public Class GridDropDownSelector
        Inherits UserControl

        Friend WithEvents GridSearchControlByDropDown1 As GridSearchControlByDropDown
        Friend WithEvents UniqueUltraGrid1 As UniqueUltraGrid

        Private ReadOnly m_groupKey As String
        Private m_dropDownDataSource As ModelState
        Private m_gridDataSource As ModelState
        Private m_loaded As Boolean

        Public Event RowSelected(ByVal sender As Object, ByVal e As UniqueUltraGridRowSelectedEventArgs)

        ''' <param name="groupKey">The ModelState key under which the list action reads the chosen group's GUID.</param>
        Protected Sub New(ByVal groupKey As String)
            m_groupKey = groupKey
            GridSearchControlByDropDown1 = New GridSearchControlByDropDown With {.Dock = DockStyle.Top}
            UniqueUltraGrid1 = New UniqueUltraGrid With {.Dock = DockStyle.Fill}
            SuspendLayout()
            Controls.Add(UniqueUltraGrid1)
            Controls.Add(GridSearchControlByDropDown1)
            Size = New Size(600, 260)
            ResumeLayout(False)
        End Sub

        ''' <summary>The groups to choose from: the first table of the ModelState's "DataSet" (already loaded).</summary>
        Public Property DropDownDataSource As ModelState
            Get
                Return m_dropDownDataSource
            End Get
            Set(ByVal value As ModelState)
                m_dropDownDataSource = value
                Dim table As DataTable = FirstTable(value)
                Dim combo As UltraCombo = GridSearchControlByDropDown1.GroupComboBox
                If table Is Nothing Then
                    combo.DataSource = Nothing
                    Return
                End If
                combo.ValueMember = KeyColumn(table).ColumnName
                combo.DisplayMember = TextColumn(table).ColumnName
                combo.DataSource = table
                ' The list action needs a group: the first one is chosen until the user picks another.
                If combo.Rows.Count > 0 Then combo.SelectedRow = combo.Rows(0)
            End Set
        End Property

        ''' <summary>
        ''' The list action the search runs; its "DataSet" (when already loaded, as the owners'
        ''' search-template call leaves it) is shown at once.
        ''' </summary>
        Public Property GridDataSource As ModelState
            Get
                Return m_gridDataSource
            End Get
            Set(ByVal value As ModelState)
                m_gridDataSource = value
                m_loaded = False
                Dim table As DataTable = FirstTable(value)
                If table IsNot Nothing Then ShowRows(table)
            End Set
        End Property

        ''' <summary>The text of the chosen group (empty when none is chosen).</summary>
        Protected ReadOnly Property SelectedGroupText As String
            Get
                Dim row As UltraGridRow = GridSearchControlByDropDown1.GroupComboBox.SelectedRow
                Dim table As DataTable = FirstTable(m_dropDownDataSource)
                If row Is Nothing OrElse table Is Nothing Then Return String.Empty
                Return Convert.ToString(row.Cells(TextColumn(table).ColumnName).Value)
            End Get
        End Property

        ''' <summary>Runs the list action for the current search text and group and shows its rows.</summary>
        Public Sub RunSearch()
            If m_gridDataSource Is Nothing Then Return
            m_gridDataSource.HashTable("SearchText") = GridSearchControlByDropDown1.GetSearchString(StartsWith:=False)
            Dim groupValue As Object = GridSearchControlByDropDown1.GroupComboBox.Value
            If groupValue Is Nothing OrElse IsDBNull(groupValue) Then
                m_gridDataSource.HashTable.Remove(m_groupKey)
            Else
                m_gridDataSource.HashTable(m_groupKey) = groupValue
            End If
            ' The list actions add their "DataSet" to the ModelState: the one of the last search goes first.
            m_gridDataSource.HashTable.Remove("DataSet")
            WinController.TransferControl(m_gridDataSource)
            m_loaded = True
            ShowRows(FirstTable(m_gridDataSource))
        End Sub

        Private Sub ShowRows(ByVal table As DataTable)
            UniqueUltraGrid1.DataSource = table
        End Sub

        Private Sub GridSearchControlByDropDown1_FilterSelected(ByVal sender As Object, ByVal e As EventArgs) Handles GridSearchControlByDropDown1.FilterSelected
            RunSearch()
        End Sub

        Private Sub GroupComboBox_RowSelected(ByVal sender As Object, ByVal e As RowSelectedEventArgs)
            ' Setting the list clears the choice (no row): there is no group to search then.
            If m_gridDataSource IsNot Nothing AndAlso e.Row IsNot Nothing Then RunSearch()
        End Sub

        Private Sub GridDropDownSelector_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
            ' The list is loaded the first time the panel is shown (and again after the source changed).
            If Visible AndAlso Not m_loaded AndAlso m_gridDataSource IsNot Nothing Then RunSearch()
        End Sub

        Private Sub GridDropDownSelector_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            AddHandler GridSearchControlByDropDown1.GroupComboBox.RowSelected, AddressOf GroupComboBox_RowSelected
        End Sub

        Private Sub UniqueUltraGrid1_DoubleClickRow(ByVal sender As Object, ByVal e As DoubleClickRowEventArgs) Handles UniqueUltraGrid1.DoubleClickRow
            If e.Row IsNot Nothing AndAlso e.Row.IsDataRow Then RaiseEvent RowSelected(Me, New UniqueUltraGridRowSelectedEventArgs(e.Row))
        End Sub

        Private Sub UniqueUltraGrid1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles UniqueUltraGrid1.KeyDown
            If e.KeyCode <> Keys.Enter Then Return
            Dim row As UltraGridRow = UniqueUltraGrid1.ActiveRow
            If row IsNot Nothing AndAlso row.IsDataRow Then
                e.Handled = True
                RaiseEvent RowSelected(Me, New UniqueUltraGridRowSelectedEventArgs(row))
            End If
        End Sub

        Private Shared Function FirstTable(ByVal ms As ModelState) As DataTable
            If ms Is Nothing Then Return Nothing
            Dim ds As DataSet = TryCast(ms.HashTable("DataSet"), DataSet)
            If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return Nothing
            Return ds.Tables(0)
        End Function

        ''' <summary>The group key column: ValueKEY or GUID when present, else the first column.</summary>
        Private Shared Function KeyColumn(ByVal table As DataTable) As DataColumn
            If table.Columns.Contains("ValueKEY") Then Return table.Columns("ValueKEY")
            If table.Columns.Contains("GUID") Then Return table.Columns("GUID")
            Return table.Columns(0)
        End Function

        ''' <summary>The group text column: DataVALUE when present, else the first text column that is not the key.</summary>
        Private Shared Function TextColumn(ByVal table As DataTable) As DataColumn
            If table.Columns.Contains("DataVALUE") Then Return table.Columns("DataVALUE")
            Dim key As DataColumn = KeyColumn(table)
            For Each col As DataColumn In table.Columns
                If col IsNot key AndAlso col.DataType Is GetType(String) Then Return col
            Next
            Return key
        End Function

    End Class

    ''' <summary>The number picker's panel: number plans as groups ("NumberPlanGroupGuid", as DirectoryNumberLookup reads it).</summary>
    Public Class NumberDropDownControl
        Inherits GridDropDownSelector

        Public Sub New()
            MyBase.New("NumberPlanGroupGuid")
        End Sub

        ''' <summary>The chosen number plan's text (its area code), handed on with a picked number.</summary>
        Public ReadOnly Property SelectedAreaCode As String
            Get
                Return SelectedGroupText
            End Get
        End Property
    End Class

    ''' <summary>The port picker's panel: port groups as groups ("PortGroupGUID", as PortAvailableBySwitchAndSite reads it).</summary>
    Public Class PortDropDownControl
        Inherits GridDropDownSelector

        Public Sub New()
            MyBase.New("PortGroupGUID")
        End Sub
    End Class

End Namespace
