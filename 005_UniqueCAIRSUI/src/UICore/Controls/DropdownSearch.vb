Imports Unique.CoreBase.Binding
Imports Unique.CoreBase.Binding.General
Imports Unique.Utilities
Imports Unique.Framework
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display

Imports Unique.CoreBase.MVPBase
Imports Infragistics.Win
Imports Unique.CAIRS.UI.UICore.Utilities
Imports System.ComponentModel
Imports Unique.CAIRS.UI.DisposeHelp
Imports Unique.CoreBase.Events
Imports Unique.Utilities.Search
Imports Unique.Utilities.BaseClass.Cancel
Imports Infragistics.Win.UltraWinGrid


Namespace UICore.Controls
Public Class DropdownSearch
    Implements IValueList

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region " Public"

#Region "Properties"
    ''' <summary>
    ''' Gets or sets whether new entries can be added to the list.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AllowDynamicAdd() As Boolean
        Get
            Return m_allowDynamicAdd
        End Get
        Set(ByVal value As Boolean)
            m_allowDynamicAdd = value
        End Set
    End Property
    Private m_allowDynamicAdd As Boolean

#End Region

#Region "Methods"

#Region "AddEntry"
    ''' <summary>
    ''' Adds an entry to the list
    ''' </summary>
    ''' <param name="newText"></param>
    ''' <remarks></remarks>
    Private Sub AddEntry(ByVal newText As String)
        AddEntry_DoAdd(newText, DtSource)
        grdPickList.Rows.Refresh(RefreshRow.RefreshDisplay)
    End Sub

    ''' <summary>
    ''' Adds a row to the table
    ''' </summary>
    ''' <param name="newText"></param>
    ''' <param name="dt"></param>
    ''' <remarks></remarks>
    Private Sub AddEntry_DoAdd(ByVal newText As String, ByVal dt As DataTable)
        If dt Is Nothing Then Return
        Dim dr As DataRow = dt.NewRow()
        dr(DisplayMember) = newText
        dr(ValueMember) = newText
        dt.Rows.Add(dr)
        ' m_drTemp holds the last row added by typing. Activate and DeActivate set it to Nothing,
        ' so once the owner changes, that row stays in the table and is no longer replaced.
        If m_drTemp IsNot Nothing Then
            ' There must be an explicit Delete() call here.
            m_drTemp.Delete()
        End If
        m_drTemp = dr
        ' AcceptChanges makes the new row Unchanged and removes the previous temporary row for
        ' good, because it was marked Deleted just above. Only the most recently typed entry
        ' therefore stays in the table. Without the explicit Delete, AcceptChanges would keep the
        ' old row and every rejected guess would pile up.
        dt.AcceptChanges()
    End Sub


#End Region


#Region " Owner"
    Private Property ListOwner() As IValueListOwner
        Get
            Return m_owner
        End Get
        Set(ByVal value As IValueListOwner)
            m_owner = value
        End Set
    End Property

    Private ReadOnly Property OwnerControl() As Control
        Get
            If ListOwner IsNot Nothing Then
                Return ListOwner.Control
            Else
                Return Nothing
            End If
        End Get
    End Property

#End Region

#Region " Edit Control"

    Private WithEvents m_editControl As Control

    Private Property EditControl() As Control
        Get
            Return m_editControl
        End Get
        Set(ByVal value As Control)
            m_editControl = value
        End Set
    End Property

    Private Sub m_editControl_KeyUp(sender As Object, e As KeyEventArgs) Handles m_editControl.KeyUp
        'Supress all hotkey search when the dropdown is not droppeddown.
        If IsDroppedDown Then
            ' Ctrl-F from the owner's editor reaches the search box only while the list is dropped
            ' down.
            If ManageHotKey_FindSetFocus(sender, e) Then
                Exit Sub
            End If
        End If
    End Sub
#End Region


#End Region

#End Region

#Region " Private"

#Region "Properties"

    ''' <summary>
    ''' Gets the source that the dropdown displays
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property DtSource() As DataTable
        Get
            Return m_dtSource
        End Get
    End Property
    ''' <summary>
    ''' Gets the valuemember that determines the key value.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property ValueMember() As String
        Get
            Return m_valueMember
        End Get
    End Property
    ''' <summary>
    ''' Gets the column that the dropdown displays
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property DisplayMember() As String
        Get
            Return m_displayMember
        End Get
    End Property

    ''' <summary>
    ''' Returns the cell display text for the item at the specified grid row
    ''' </summary>
    ''' <param name="rowIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property GetCellDisplayText(ByVal rowIndex As Integer) As String
        Get
            ' -1 means no item. Any other index must point to a non-deleted row of DtSource.
            If rowIndex = -1 Then Return String.Empty
            Return ObjectToString(DtSource.Rows.Item(rowIndex).Item(m_displayMember))
        End Get
    End Property

    ''' <summary>
    ''' Returns the datavalue for the item at the specified grid row
    ''' </summary>
    ''' <param name="rowIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private ReadOnly Property GetCellValue(ByVal rowIndex As Integer) As Object
        Get
            Return DtSource.Rows.Item(rowIndex).Item(m_valueMember)
        End Get
    End Property

#End Region


#Region "Public"

    ''' <summary>
    ''' The search box stays disabled until BindToSource runs. When dtCurrent is Nothing the
    ''' previous source is kept while the members are already replaced.
    ''' </summary>
    Public Sub ShowLoadingIndicator(ByVal dtCurrent As DataTable, ByVal p_valueMember As String, ByVal p_displayMember As String)
        Me.grdPickList.Text = "Loading ..."
        Me.txtFind.Enabled = False

        Me.loadIndicator.Active = True
        Me.loadIndicator.Visible = True

        m_valueMember = p_valueMember
        m_displayMember = p_displayMember
        If dtCurrent Is Nothing Then
            Exit Sub 'Not ready...
        Else
            m_dtSource = dtCurrent
        End If
    End Sub

    Public Sub HideLoadingIndicator()
        Me.loadIndicator.Active = False
        Me.loadIndicator.Visible = False

        ' Clears the "Loading ..." text set by ShowLoadingIndicator.
        Me.grdPickList.Text = String.Empty
    End Sub

#Region "Bind data"


    ''' <summary>
    ''' Sets the datasource for the dropdown
    ''' </summary>
    ''' <param name="dtData"></param>
    ''' <param name="p_valueMember"></param>
    ''' <param name="p_displayMember"></param>
    ''' <remarks></remarks>
    Public Sub SetDataBinding(ByVal dtData As DataTable, ByVal p_valueMember As String, ByVal p_displayMember As String)

        'Hide loading indicator
        Me.HideLoadingIndicator()

        'Set data source
        m_dtSource = dtData

        ' Row height or count may change with the new table, so the page size is recomputed on
        ' demand.
        m_visibleRows = Nothing

        ' Rebuild the dictionary to contain an object/index pair per row,
        ' in order to avoid frequent dtSource.Rows.IndexOf(dr) calls (which are expensive).
        m_dictSource = New Dictionary(Of DataRow, Integer)

        ' ii is the position in DtSource.Rows, and that same position is the index exchanged with
        ' the owner. Deleted rows keep their positions but get no entry. Example: rows r0, r1
        ' (deleted), r2 give {r0:0, r2:2}. The map is built only here, so rows added later have no
        ' entry.
        For ii As Integer = 0 To m_dtSource.Rows.Count - 1
            Dim dr As DataRow = m_dtSource.Rows(ii)
            If dr.RowState <> DataRowState.Deleted Then
                m_dictSource.Add(dr, ii)
            End If
        Next

        'Set target columns
        m_valueMember = p_valueMember
        m_displayMember = p_displayMember

        'Let grid handle the display
        For Each dc As DataColumn In m_dtSource.Columns
            'Set whether to show column
            Dim blnVisible As Boolean = Properties.ColumnVisible(dc, False)

            ' The value member and Guid columns are hidden however the table marks them. The
            ' stored visibility is what SetDataBinding_AfterBindingSet later applies to the grid.
            If dc.ColumnName = Me.m_valueMember Then
                'Value member always hidden
                blnVisible = False
            ElseIf dc.DataType Is GetType(Guid) Then
                'Guids always hidden
                blnVisible = False
            End If

            'Set visibility
            Properties.ColumnVisible(dc, False) = blnVisible
        Next
        BindToSource(True)
    End Sub
#End Region

#Region "Searchable table"

    Private ReadOnly Property DtSearch() As DataTable
        Get
            Return m_dtSearch
        End Get
    End Property

    Private Sub BindToSource(ByVal isInitialBinding As Boolean)
        'Rebind
        txtFind.Enabled = True 'Re-enable
        ' If the grid already shows this exact DataTable instance, column setup is skipped.
        ' Calling SetDataBinding again with the same instance does not reapply captions or
        ' formats. The search box is re-enabled first either way.
        If grdPickList.DataSource Is DtSource Then Exit Sub
        'Bind to default source
        grdPickList.DataSource = DtSource
        ' Clearing m_dtSearch here keeps DtSearch from pointing at results that are no longer
        ' shown.
        m_dtSearch = Nothing
        SetDataBinding_AfterBindingSet(isInitialBinding)
    End Sub
    ''' <summary>
    ''' Binds the grid to a custom search table
    ''' </summary>
    ''' <param name="p_dtSearch"></param>
    ''' <remarks></remarks>
    Private Sub SetSearchBinding(ByVal p_dtSearch As DataTable)

        m_dtSearch = p_dtSearch
        m_visibleRows = Nothing

        grdPickList.DataSource = DtSearch
        SetDataBinding_AfterBindingSet(False)

        If grdPickList.Rows.Count > 0 Then
            ' Each finished search moves the selection to its first result and notifies the owner.
            ' With no results, the previous selection is kept.
            SetSelectedDataRowFromGridRow(grdPickList.Rows(0), True)
        End If
    End Sub

#End Region

#Region "Reduced table"

    Private ReadOnly Property DtReduced() As DataTable
        Get
            Return m_dtReduced
        End Get
    End Property
    Public Sub SetReducedDataTable(ByVal dt As DataTable)

        m_dtReduced = dt
        m_visibleRows = Nothing

        ' While a reduced table is set, background searches run against it. Clearing the search
        ' text rebinds to DtSource, not to the reduced table.
        grdPickList.DataSource = DtReduced
        SetDataBinding_AfterBindingSet(False)
    End Sub

#End Region


#Region "Search columns formatting"

    Private Sub SetDataBinding_AfterBindingSet(ByVal isInitialBinding As Boolean)
        'Set header name and visibility
        For Each col As UltraWinGrid.UltraGridColumn In Me.grdPickList.Rows.Band.Columns
            ' Every grid column key must also be a DtSource column. Otherwise dc is Nothing and
            ' dc.Caption throws. Search and reduced tables must therefore reuse DtSource column
            ' names. Captions and visibility always come from DtSource columns.
            Dim dc As DataColumn = DtSource.Columns.Item(col.Key)

            'Set column caption
            col.Header.Caption = If(String.IsNullOrEmpty(dc.Caption), RemoveUnderscoresFromText(dc.ColumnName), dc.Caption)

            'Set column visibility
            Dim blnVisible As Boolean = Properties.ColumnVisible(dc, False)
            col.Hidden = Not blnVisible

            SetDataBinding_AfterBindingSet_SetColumnFormatting(col)
        Next

        'Auto size columns
        grdPickList.Rows.Band.PerformAutoResizeColumns(False, PerformAutoSizeType.VisibleRows, True)

        ' ListChanged is raised only when the grid switches to a search or reduced table, or back
        ' to the source after a search. It is not raised on the first binding.
        If Not isInitialBinding Then RaiseEvent ListChanged(Me, New ValueListChangedEventArgs)
    End Sub

    Private Sub SetDataBinding_AfterBindingSet_SetColumnFormatting(ByVal gridCol As UltraGridColumn)
        'Set datatype specific formatting
        If gridCol.DataType Is GetType(Decimal) Then
            With gridCol
                ' Case-insensitive substring test on the column key. For example, a Decimal column
                ' named "UnitPrice" gets the currency format. Non-Decimal columns are never
                ' formatted.
                If InStr(.Key, "balance", CompareMethod.Text) > 0 _
                OrElse InStr(.Key, "cost", CompareMethod.Text) > 0 _
                OrElse InStr(.Key, "price", CompareMethod.Text) > 0 _
                OrElse InStr(.Key, "amount", CompareMethod.Text) > 0 _
                OrElse InStr(.Key, "payment", CompareMethod.Text) > 0 _
                OrElse InStr(.Key, "adjustment", CompareMethod.Text) > 0 _
                OrElse InStr(.Key, "change", CompareMethod.Text) > 0 _
                OrElse InStr(.Key, "charge", CompareMethod.Text) > 0 Then

                    .Format = GetLocalCurrencyFormat()
                ElseIf InStr(.Key, "currency", CompareMethod.Text) > 0 Then
                    .Format = GetLocalCurrencyFormat()
                End If
            End With
        End If
    End Sub


    ''' <summary>
    ''' Gets the currency format for use in display of money.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLocalCurrencyFormat() As String
        ' The symbol is read on every call, so each formatted column picks up the current setting.
        Dim cnst_CurrencySymbol As String = SystemSetting.LoadStandard.GetString("Current_Currency_Symbol")
        Return UCConstants.Currency.decimalDigitOpt(cnst_CurrencySymbol, False)
    End Function

#End Region


#End Region

#End Region

#Region "SelectedRow / SelectedDataRow"

    ''' <summary>
    ''' The selected row in the grid.
    ''' </summary>
    ''' <remarks>
    ''' When synchronizing the m_dtSourceRow with the selected grid row index, we
    ''' want to match something in the grid with m_dtSourceRow.
    ''' 
    ''' First attempt to match the exact same row object: this will only work if the presenter is passing 
    ''' the actual member of the underlying datasource.
    ''' 
    ''' If that doesn't work, use the values of the source datarow's columns to match. For example, a Cases
    ''' presenter doesn't use the Case BO itself as the datasource. It probably instead uses the underlying
    ''' datatable, or a view based on the underlying table. So the members therein don't match precisely and
    ''' new sets of BO's are generated each time the datasource is set (multiple PresenterKey relationships
    ''' cause there to be duplicate datasources on the screen). So to match, we have to compare key values.
    ''' In the case of a Case, every row of Cases will have a unique combo of Case Type + Case ID.
    ''' 
    ''' Note that even if this solution works, it doesn't protect you once you start modifying the data
    ''' and you can thus have multiple rows in the collection whose columns have identical values. For
    ''' example, suppose you have the following 2 Case Characteristic rows:
    '''               Case  Type        Value    TStamp
    '''              ----------------------------------- 
    '''    Row A    1234   Test           1.00       123
    '''    Row B    1234   Test          1.00        123
    ''' All the column values are identical. For this reason, it's not a good idea to let the 
    ''' user modify any values where this is an issue. If there is a DropdownSearch control on
    ''' screen, it should only be allowing changes to the columns listed in the control's 
    ''' PresenterKey.
    ''' </remarks>
    Private Property SelectedRow() As UltraGridRow
        Get
            Return m_SelectedRow
        End Get
        Set(ByVal value As UltraGridRow)
            ' The field is assigned before ActiveRow and Selected change. Any selection event
            ' raised by those calls already sees the new row, so SelectedRowChanged ignores it.
            m_SelectedRow = value
            grdPickList.ActiveRow = value
            If value IsNot Nothing Then value.Selected = True
        End Set
    End Property

    Private Sub SetSelectedGridRow(ByVal drPending As DataRow)
        ' Set the new grid row selection ONLY if we haven't already set it.
        ' Do NOT set the grid row selection to be the same as the current one.
        ' Changing it will cause the selection to become all-or-nothing and
        ' lose your row focus if the user switches focus to an outside window.
        If IsGridRowBoundToRelatedDataRow(SelectedRow, drPending) Then
            ' Current selection already matches datasource row. Do nothing.
            Exit Sub
        End If

        Dim rs As RowEnumerator
        rs = grdPickList.Rows.GetEnumerator

        ' The whole grid is scanned without stopping. When several rows match, the last one
        ' becomes selected. When none matches, the current selection stays.
        While rs.MoveNext
            Dim gr As UltraGridRow = rs.Current

            If IsGridRowBoundToRelatedDataRow(gr, drPending) Then
                'Found Corresponding row, set this row as active
                SelectedRow = gr
            End If
        End While
    End Sub


    Private Function IsGridRowBoundToRelatedDataRow(ByVal gridRow As UltraGridRow, ByVal drPending As DataRow) As Boolean

        If gridRow Is Nothing Then Return False

        Dim dv As DataRowView = TryCast(gridRow.ListObject, DataRowView)
        If dv Is Nothing Then Return False

        'From this row, get the corresponding dt row
        Dim drSource As DataRow = dv.Row

        'Check if this grid row refers to the given drPending
        If drSource Is drPending Then Return True

        'Perhaps does not necessarily refer to the exact dr object
        If RowMatches(drSource, drPending) Then Return True

        'Or this grid row is for something else
        Return False
    End Function

    ''' <summary>
    ''' Sets the selected data row based on the passed gridrow.
    ''' </summary>
    ''' <param name="gridRow"></param>
    ''' <remarks></remarks>
    Private Sub SetSelectedDataRowFromGridRow(ByVal gridRow As UltraGridRow, Optional ByVal alsoSetSelectedGridRow As Boolean = False)
        If gridRow Is Nothing Then Exit Sub

        ' Default case: the grid row's listobject may be the dataview item that is part
        ' of the dataview that is the datasource.
        Dim grdDv As DataRowView = DirectCast(gridRow.ListObject, DataRowView)

        ' Get the underlying data table row for the datarowview
        Dim drSource As DataRow = grdDv.Row

        ' A row found in m_dictSource belongs to DtSource. Any other row came from a search table
        ' and is matched back by column values, which yields Nothing if no source row has the same
        ' values.
        If m_dictSource.ContainsKey(drSource) Then
            ' Typical case: the grid's data view is sourced from the main data table.
            SelectedDataRow = drSource
        Else
            ' Unique case: the grid's data source is the search table and not the main data table.
            ' Get the corresponding data table row.
            SelectedDataRow = GetSourceDataRowFromSearchRow(drSource)
        End If

        ' Callers passing True need a ListOwner, because it is called without a Nothing check.
        If alsoSetSelectedGridRow Then
            SelectedRow = gridRow
            ListOwner.OnSelectedItemChanged()
        End If
    End Sub

    ''' <summary>
    ''' Returns the corresponding datarow from the primary (source) datatable for the given search table row.
    ''' </summary>
    ''' <param name="drSearch"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSourceDataRowFromSearchRow(ByVal drSearch As DataRow) As DataRow

        ' Returns the first non-deleted source row with matching values. Deleted rows are skipped
        ' because reading their values throws.
        For Each drSource As DataRow In DtSource.Rows
            If drSource.RowState <> DataRowState.Deleted Then
                ' Determine if the column values are all identical
                If RowMatches(drSource, drSearch) Then
                    Return drSource
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns true if the 2 given datarows have identical columns and values.
    ''' It assumes the 2 tables have exactly the same schema and same number of columns
    ''' in the same order.
    ''' </summary>
    ''' <param name="dr1"></param>
    ''' <param name="dr2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RowMatches(ByVal dr1 As DataRow, ByVal dr2 As DataRow) As Boolean
        ' Columns are compared by ordinal using dr1's table, so dr2 needs at least as many columns
        ' in the same order. Values are compared as strings from ObjectToString. Two rows with
        ' identical values cannot be told apart.
        For Each dcSource As DataColumn In dr1.Table.Columns
            If ObjectToString(dr1(dcSource.Ordinal)) <> ObjectToString(dr2(dcSource.Ordinal)) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' The row that is selected in the grid.
    ''' </summary>
    ''' <remarks></remarks>
    Private Property SelectedDataRow() As DataRow
        Get
            'We check if it's detached, if it is then set it to nothing
            'This stops a crash when dataset is deleted.
            If m_selectedDataRow IsNot Nothing AndAlso m_selectedDataRow.RowState = DataRowState.Detached Then
                m_selectedDataRow = Nothing
            End If
            Return m_selectedDataRow
        End Get
        Set(ByVal value As DataRow)
            ' The setter only stores the row. Grid selection and owner notification are left to
            ' the callers.
            m_selectedDataRow = value
            If m_selectedDataRow Is Nothing Then
                Debug.Print("Selected data row cleared.")
            Else
                Dim iIndex As Integer = 0

                If m_dictSource IsNot Nothing AndAlso m_dictSource.TryGetValue(m_selectedDataRow, iIndex) Then
                    Debug.Print("Selected data row changed.  Index = " & iIndex.ToString)
                Else
                    Debug.Print("Selected data row changed.  Index not available.")
                End If
            End If
        End Set
    End Property

#End Region

#Region "Overrides"

#Region "Protected Methods"


    ''' <summary>
    ''' Called by the owner when the value list should be removed from display.
    ''' </summary>
    ''' <remarks>	
    ''' <para class="body">CloseUp is called to request that the value list close up.</para>
    ''' </remarks>
    Protected Sub CloseUp() Implements IValueList.CloseUp

        If IsDroppedDown Then
            DropDownManager.CloseDropDown(OwnerControl)
            ' Clearing the text raises TextChanged, and StartSearch then rebinds the full source,
            ' so the next drop-down opens unfiltered. The selection is committed before OnCloseUp.
            txtFind.Text = String.Empty
            If ListOwner IsNot Nothing Then
                ListOwner.OnSelectionChangeCommitted()
                ListOwner.OnCloseUp()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Callback handed to DropDownManager for closes it performs itself. It clears the search like
    ''' CloseUp, but does not send OnSelectionChangeCommitted.
    ''' </summary>
    Private Sub OnCloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        If ListOwner IsNot Nothing Then
            ListOwner.OnCloseUp()
            txtFind.Text = String.Empty
        End If
    End Sub
    ''' <summary>
    ''' Called by the owner when it is going to be associated with a new value list.
    ''' </summary>
    ''' <param name="owner">An object acting as an owner for the value list.</param>
    ''' <remarks></remarks>
    Protected Sub Activate(ByVal owner As IValueListOwner) Implements IValueList.Activate

        m_drTemp = Nothing
        Debug.Print("Activate")

        ' If the owner is already the same then just return. This handles the
        ' possibility that an owner will be associated through two different
        ' editors at the same time. An example is a grid cell and its associated
        ' EditorButton.
        If Me.ListOwner Is owner Then
            Return
        End If

        ' If this list is already associated with an owner and is dropped down,
        ' then close it up first.
        If Me.ListOwner IsNot Nothing And Me.IsDroppedDown Then
            Me.CloseUp()
        End If

        Me.ListOwner = owner


        Me.EditControl = If(owner Is Nothing, Nothing, owner.EditControl)

    End Sub


    ''' <summary>
    ''' Called by the owner when it is about to removed from association from the ValueList.
    ''' </summary>
    ''' <param name="owner">An object acting as an owner for the value list.</param>
    ''' <remarks></remarks>
    Protected Sub DeActivate(ByVal owner As IValueListOwner) Implements IValueList.DeActivate

        m_drTemp = Nothing
        Debug.Print("Deactivate")

        ' Only the current owner can detach the list. DeActivate from any other owner does nothing
        ' beyond clearing m_drTemp.
        If Me.ListOwner Is owner Then
            'Close up if dropped down
            If IsDroppedDown Then CloseUp()

            ' Disassociate this list from the owner.
            Me.ListOwner = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Called by the owner when the valuelist should be dropped down.
    ''' </summary>
    ''' <param name="editAreaInScreenCoords">The current location (in screen coordinates) of the area of the edit control 
    ''' where text and potentially other items (such as ValueLists, image items, etc.) are displayed.</param>
    ''' <param name="index">Ordinal index of the item to select.</param>
    ''' <param name="text">The text of the item to select.</param>
    ''' <returns>A value of <b>true</b> if the value list returns an item 
    ''' value that the value list can produce; otherwise <b>false</b>.</returns>
    ''' <remarks>
    ''' This method is normally called by the owner component to request that the value list make itself 
    ''' visible.
    ''' <para class="body">
    ''' The valuelist should show itself. However the valuelist is under the control of the owner, the editAreaRect may be used to decide where to position the valuelist so that is does not appear directly over the editarea.
    ''' </para>
    ''' </remarks>
    Protected Function DropDown(ByVal editAreaInScreenCoords As System.Drawing.Rectangle, ByVal index As Integer, ByVal text As String) As Boolean Implements IValueList.DropDown

        ' Show the ToolWindowHost at a location just below the editarea.
        ' Default its width to the width of the associated editarea.
        Dim dropDownSize As New System.Drawing.Size(Me.Width, Me.Height)
        ' The drop-down keeps this control's own size and opens just below the edit area. Focus
        ' goes to the search box so typing filters at once.
        Dim dropDownLocation As New System.Drawing.Point(editAreaInScreenCoords.Left, editAreaInScreenCoords.Bottom)

        DropDownManager.DropDown(OwnerControl, Me, ListOwner.EditControl, AddressOf OnCloseUp, editAreaInScreenCoords, dropDownSize, dropDownLocation, False)
        txtFind.Focus()
    End Function

    ''' <summary>
    ''' Called by the owner when the EditControl requires text for a particular item in the list.
    ''' </summary>
    ''' <param name="index">Ordinal index of the item to select. An index is included because sometimes Items may be null and therefore adding an item requires a unique identifier. Index will typically be the source for null Items.</param>
    ''' <returns>A string that will be used to render the text for the item.</returns>
    ''' <remarks>
    ''' The string (abstract data) stored as the value for an Item would normally be converted into concrete string form and returned to the control for rendering.
    ''' <para class="note"><b>Note:</b> No Invalidation is required when an Item has been added.</para>
    ''' </remarks>
    Protected Function GetText(ByVal index As Integer) As String Implements IValueList.GetText
        ' Without a source every lookup returns an empty string instead of throwing.
        If Not IsSourceSet() Then
            Return String.Empty
        End If

        ' Return the Text of the item at the given index
        ThrowErrorIfSourceIndexOutOfRange(index)
        'Only retun when source is set, otherwise give null error
        Return GetCellDisplayText(index)
    End Function


    ''' <summary>
    ''' Called by the owner when the EditControl requires text for a particular item in the list.
    ''' </summary>
    ''' <param name="dataValue">The Value associated with an the item from which to produce Text from.</param>
    ''' <param name="index">An ordinal index that represents the position that the Item occurs within the ValueList. If adding a new entry then this parameter may be adjusted to 0.</param>
    ''' <returns>A Text string.</returns>
    ''' <remarks></remarks>
    Protected Function GetText(ByVal dataValue As Object, ByRef index As Integer) As String Implements IValueList.GetText
        'Make sure something is loaded first Else may generate null error

        If Not IsSourceSet() Then
            Return String.Empty
        End If

        'First, see if the entry at the given index is an exact match.
        'If so, return the text in that entry. That will maximize use of
        'cached text rendering in some owners and improve perf
        'in them.
        If Not TextMatchesAtIndex(dataValue, index) Then

            ' look for an exact match in the value.
            For iIndex As Integer = 0 To DtSource.Rows.Count - 1
                Dim dr As DataRow = DtSource.Rows(iIndex)
                If TextMatchesForRow(dataValue, dr) Then
                    'Try to only reindex when needed. ie do not reindex if we just added something
                    If Not IsGridRowBoundToDataRow(dr, m_drTemp) Then
                        ' Set the out parameter to the index of
                        ' the matching item.
                        index = iIndex
                    End If
                    ' Found: return the match.
                    Return GetText(iIndex)
                End If
            Next
            ' Nothing matched: return an empty string
            Return String.Empty
        Else
            'First match is an exact match. Return its text
            Return GetText(index)
        End If

    End Function

    ''' <summary>
    ''' Returns true if the row at the given index matches the given data value.
    ''' </summary>
    ''' <param name="dataValue"></param>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TextMatchesAtIndex(ByVal dataValue As Object, ByVal index As Integer) As Boolean
        If index < 0 OrElse index >= DtSource.Rows.Count Then Return False
        Dim dr As DataRow = DtSource.Rows(index)
        Return TextMatchesForRow(dataValue, dr)
    End Function

    ''' <summary>
    ''' Returns true if the given data value matches, in the given data row, the column whose value 
    ''' matches the value member for the dropdown. This code should never be used with guids.
    ''' </summary>
    ''' <param name="dataValue"></param>
    ''' <param name="dr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TextMatchesForRow(ByVal dataValue As Object, ByVal dr As DataRow) As Boolean
        ' Deleted rows are skipped because reading their values throws
        ' DeletedRowInaccessibleException.
        If dr.RowState = DataRowState.Deleted Then Return False

        Dim t1 As String = ObjectToString(dr.Item(m_valueMember))
        Dim t2 As String = ObjectToString(dataValue)

        If t1 = t2 Then Return True
        Return False

    End Function

    Private Function IsGridRowBoundToDataRow(ByVal drSource As DataRow, ByVal drData As DataRow) As Boolean
        ' Reference comparison only. A row with equal values but a different instance does not
        ' count.
        If drData Is Nothing Then Return False
        ' Does this grid row already represent this data row?
        If drSource Is drData Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Called by the owner when the EditControl requires a data value for a particular item in the valuelist.
    ''' </summary>
    ''' <param name="index">Ordinal index of the item to select.</param>
    ''' <remarks></remarks>
    Protected Function GetValue(ByVal index As Integer) As Object Implements IValueList.GetValue

        ' Negative means no selection and maps to DBNull, like a missing source.
        If index < 0 Then Return DBNull.Value

        If Not IsSourceSet() Then
            Return DBNull.Value
        End If

        ' Return the Value of the item at the given index
        ThrowErrorIfSourceIndexOutOfRange(index)
        Return GetCellValue(index)

    End Function

    ''' <summary>
    ''' Called by the owner when the value list requires a data value for a particular item in the valuelist.
    ''' </summary>
    ''' <param name="text">Text associated with an the item from which to produce a value.</param>
    ''' <param name="index">An ordinal index that represents the position that the Item occurs within the ValueList.</param>
    ''' <remarks></remarks>
    Protected Function GetValue(ByVal text As String, ByRef index As Integer) As Object Implements IValueList.GetValue
        Debug.Print("GetValue2 - " & text)

        ' This calls the other overload
        Return GetValue(text, index, 0, True)
    End Function

    ''' <summary>
    ''' Called by the owner when the value list requires a data value for a particular item in the valuelist.
    ''' </summary>
    ''' <param name="text">Text associated with an the item from which to produce a value.</param>
    ''' <param name="index">An ordinal index that represents the position that the Item occurs within the ValueList.</param>
    ''' <param name="p_partial">Indicates whether text is intended to be a partial or full match. A value of <b>true</b> indicates that a partial match is sufficient.</param>
    ''' <returns>A constant value of <see cref="System.DBNull.Value"/> if no match is found; otherwise the data value and index.</returns>
    Protected Function GetValue(ByVal text As String, ByRef index As Integer, ByVal beginAtIndex As Integer, ByVal p_partial As Boolean) As Object Implements IValueList.GetValue
        Debug.Print("GetValue3 - " & text & " - Partial = " & p_partial.ToString & ", Begin index = " & beginAtIndex.ToString)
        ' Any nonzero start index is turned into a full scan from 0. The loop below therefore
        ' always starts at the first row, and the first match in table order wins.
        If beginAtIndex <> 0 Then
            ' We want to fire getvalue a second time basically if we don't have a perfect match
            ' so this code makes sure we get a perfect match at
            ' at least once per getvalue
            Return GetValue(text, index, 0, p_partial)
        End If

        If Not IsSourceSet() Then
            Return DBNull.Value
        End If

        ' look for a match in the value list.
        For iThisIndex As Integer = beginAtIndex To DtSource.Rows.Count - 1
            Dim dr As DataRow = DtSource.Rows(iThisIndex)

            If dr.RowState <> DataRowState.Deleted Then

                Dim s As String = GetCellDisplayText(iThisIndex)
                ' if text matches what we're looking for, return the associated value
                If p_partial Then
                    ' partial match - we're only looking for data that begins with the text
                    ' in question. For example:
                    ' If 
                    '     s = "Apple"
                    ' Then
                    '     "Apple"
                    '     "appleholic"
                    '     "APPLE IS NOT THE ONLY FRUIT"
                    ' would be AOK
                    If s.StartsWith(text, System.StringComparison.CurrentCultureIgnoreCase) Then

                        Return GetValue_MatchingRowFound(dr, iThisIndex, index)
                    End If
                Else
                    ' full match - the text we're looking for is 100% identical with the value we found.
                    ' If s = "Apple", then no other match would be OK.
                    If s = text Then

                        Return GetValue_MatchingRowFound(dr, iThisIndex, index)
                    End If
                End If
            End If
        Next

        ' if we got here, then we didn't find a match!
        If AllowDynamicAdd Then
            AddEntry(text)

            Return text
        Else
            Return DBNull.Value
        End If
    End Function

    Private Function GetValue_MatchingRowFound(ByVal dr As DataRow, ByVal rowIndex As Integer, ByRef index As Integer) As Object
        'Try to only reindex when needed. ie do not reindex if we just added something
        If Not IsGridRowBoundToDataRow(dr, m_drTemp) Then
            ' If it was a match, return the new item index
            index = rowIndex
            ' Change the currently selected row in grid and DataRow
            SetSelectedGridRow(dr)
        End If

        Return GetValue(rowIndex)
    End Function
    ''' <summary>
    ''' Gets a value indicating whether the popup portion of the valuelist is visible.
    ''' </summary>
    ''' <value>true if the popup portion of the valuelist is visible; otherwise false.</value>
    Protected ReadOnly Property IsDroppedDown() As Boolean Implements IValueList.IsDroppedDown
        Get
            Dim b As Boolean
            If OwnerControl Is Nothing Then
                b = False
            Else
                b = DropDownManager.IsDroppedDown(OwnerControl)
            End If
            Debug.Print("IsDroppedDown method will return " & b.ToString())
            Return b
        End Get
    End Property
    ''' <summary>
    ''' Gets a value indicating the number of items in the list.
    ''' </summary>
    ''' <value>The number of items in a list.</value>
    Protected ReadOnly Property ItemCount() As Integer Implements IValueList.ItemCount
        Get
            ' Counts rows shown in the grid, which are the search results while filtering, not
            ' DtSource rows.
            If grdPickList.Rows IsNot Nothing Then
                'return count
                Return grdPickList.Rows.Count
            End If
            Return 0
        End Get
    End Property


    ''' <summary>
    ''' Occurs when the list has changed.
    ''' </summary>
    Protected Event ListChanged As Infragistics.Win.ValueListChangedEventHandler Implements Infragistics.Win.IValueList.ListChanged

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Shifts the selection to the first item or last item in the list.
    ''' </summary>
    ''' <remarks>
    ''' MoveFirstItemLastItem is called to shift the selection to the first item or last item in the list.
    ''' <para class="body">
    ''' The editor should be notified that a new selection has been made. The selection change should be committed.
    ''' </para>
    ''' </remarks>
    Protected Sub MoveFirstItemLastItem(ByVal last As Boolean) Implements IValueList.MoveFirstItemLastItem

        If Not grdPickList.Rows.VisibleRowCount > 0 Then
            Exit Sub
        End If

        If last Then

            ' Uses grid row indexes, so with a search table bound this is the last search result.
            SetSelectedDataRowFromGridRow(grdPickList.Rows(grdPickList.Rows.Count - 1), True)

        Else
            'The effect here is that if nothing selected then we can use up key to get to bottom
            SetSelectedDataRowFromGridRow(grdPickList.Rows(0), True)
        End If
    End Sub

    ''' <summary>
    ''' Moves the selection to the next or previous item.
    ''' </summary>
    ''' <remarks>
    ''' <para class="body">
    ''' MoveNextItemPreviousItem is called to move to the next item or previous item.
    ''' The editor should be notified that a new selection has been made. Commit
    ''' the selection change.
    ''' </para>
    ''' </remarks>
    Protected Sub MoveNextItemPreviousItem(ByVal previous As Boolean) Implements IValueList.MoveNextItemPreviousItem


        If Not grdPickList.Rows.VisibleRowCount > 0 Then
            Exit Sub
        End If

        Dim gr As UltraGridRow = SelectedRow

        ' With nothing selected, either direction starts at the first visible row.
        If gr Is Nothing Then
            Dim grNew As UltraGridRow = grdPickList.Rows.GetRowAtVisibleIndex(0)
            SetSelectedDataRowFromGridRow(grNew, True)
        Else
            'if previous and at the beginning of the list do nothing
            If previous AndAlso gr.Index = 0 Then
                Exit Sub
            End If

            ' At either end of the visible rows the offset row may be Nothing.
            ' SetSelectedDataRowFromGridRow ignores Nothing, so the selection stays.
            Dim nextRow As UltraGridRow = grdPickList.Rows.GetRowAtVisibleIndexOffset(gr, If(previous, -1, 1))
            SetSelectedDataRowFromGridRow(nextRow, True)
        End If

    End Sub

    ''' <summary>
    ''' Provides a way for the value list indicate the appearance of a particular item.
    ''' </summary>
    ''' <param name="itemIndex">The index for which to resolve appearance.</param>
    ''' <param name="appData">Appearance object whose settings will take effect unless overridden by the control.</param>
    ''' <param name="flags">Flags specifying which properties have been overridden by the valuelist.</param>
    ''' <param name="componentRole">Specifies the part of the valuelist for which an appearnce should be resolved.</param>
    ''' <remarks>
    ''' An AppearanceData is passed to ResolveItemAppearance that the value list may populate. The value list should indicate which properties it has set using the AppearancePropFlags flags.
    ''' </remarks>
    Protected Sub ResolveItemAppearance(ByVal itemIndex As Integer, ByRef appData As Infragistics.Win.AppearanceData, ByRef flags As Infragistics.Win.AppearancePropFlags, ByVal componentRole As Infragistics.Win.AppStyling.ComponentRole) Implements IValueList.ResolveItemAppearance
        Dim rows As RowsCollection = grdPickList.Rows

        If rows Is Nothing Then
            Exit Sub
        End If

        If itemIndex < 0 OrElse itemIndex >= rows.Count Then
            Exit Sub
        End If

        ' Rows always come from the layout
        Dim ugr As UltraGridRow = grdPickList.DisplayLayout.Rows(itemIndex)

        If ugr.HasAppearance Then
            ugr.Appearance.MergeData(appData, flags)
        End If
    End Sub

    ''' <summary>
    ''' Cursor movement key operation.
    ''' </summary> 
    ''' <remarks>
    ''' PageDown operation should increase selection index in list by some screen dependant amount.
    ''' PageUp operation should decrease selection index in list by some screen dependant amount.
    ''' </remarks>
    Protected Sub ScrollPageUpPageDown(ByVal pageUp As Boolean) Implements IValueList.ScrollPageUpPageDown

        If Not grdPickList.Rows.VisibleRowCount > 0 Then
            Exit Sub
        End If

        If pageUp Then
            SetSelectedDataRowFromGridRow(GetRowAtOffsetFromCurrent(-GetRowsPerPage), True)
        Else
            SetSelectedDataRowFromGridRow(GetRowAtOffsetFromCurrent(GetRowsPerPage), True)
        End If
    End Sub

    ''' <summary>
    ''' Cached page size. It is reset whenever the grid is bound to a new table.
    ''' </summary>
    Private m_visibleRows As Integer?
    Private Function GetRowsPerPage() As Integer
        'Check against the known rows per page (if any)
        If m_visibleRows.HasValue Then Return m_visibleRows.Value

        'Get rows per page
        If grdPickList.Rows.Count = 0 Then Return 0
        ' Example: grid height 247 and row height 20 give 12 rows. One row is kept back for
        ' layout, so 11 is cached. The result never drops below 1.
        Dim rowsPerPage As Integer = grdPickList.Height \ grdPickList.Rows.Item(0).Height
        'Buffer with ctrl layout
        ' Rows shouldn't be less than 1
        'Cache and return
        m_visibleRows = Math.Max(rowsPerPage - 1, 1)
        Return m_visibleRows.Value
    End Function

    Private Function GetRowAtOffsetFromCurrent(ByVal offset As Integer) As UltraGridRow
        'Check has rows
        If grdPickList.Rows.Count = 0 Then Return Nothing

        'Check has selected item
        If SelectedRow Is Nothing Then Return grdPickList.Rows(0)

        'Check target is within range
        Dim iNewIndex As Integer = SelectedRow.Index + offset
        If iNewIndex < 0 Then
            Return grdPickList.Rows(0)
        ElseIf iNewIndex >= grdPickList.Rows.Count Then
            Return grdPickList.Rows(grdPickList.Rows.Count - 1)
        Else
            'Return target row
            Return grdPickList.Rows(iNewIndex)
        End If
    End Function

    ''' <summary>
    ''' Gets or sets the selected item index in the list.
    ''' </summary>
    ''' <value>An ordinal index that represents the position that the item occurs within the valuelist.</value>
    ''' <remarks>
    ''' <para class="body">
    ''' A list implementor should overload SelectedItemIndex to return the index (ordinal) of the selected item.
    ''' When the value is changed, all visual items should be updated so that the selected item is displayed as selected.
    ''' </para>
    ''' <para class="note"><b>Note:</b> The Override of SelectedItemIndex should return -1 if no item is selected.</para>
    ''' </remarks>
    Protected Property SelectedItemIndex() As Integer Implements IValueList.SelectedItemIndex
        Get
            If SelectedDataRow Is Nothing Then Return -1
            Dim index As Integer = -1

            ' Rows missing from m_dictSource report -1. That covers rows added by AddEntry after
            ' binding and search rows that could not be matched back.
            If m_dictSource.TryGetValue(SelectedDataRow, index) = False Then
                Return -1
            Else
                Return index
            End If

        End Get
        Set(ByVal value As Integer)
            Debug.Print("Selected item index changed to " & value.ToString())
            If value < 0 Then
                'Set null data row so nothing check against nothing
                SelectedDataRow = Nothing
                Exit Property
            End If

            ' value is a position in DtSource.Rows, not in the grid. An index past the end makes
            ' DataRowCollection throw IndexOutOfRangeException.
            SelectedDataRow = DtSource.Rows.Item(value)
            SetSelectedGridRow(SelectedDataRow)
        End Set
    End Property

    ''' <summary>
    ''' Gets a value indicating whether images should be displayed.
    ''' </summary>
    ''' <value>true if an implementing control should display images; otherwise false.</value>
    ''' <remarks>No images should be displayed in DropdownSearch.</remarks>
    Protected ReadOnly Property ShouldDisplayImage() As Boolean Implements IValueList.ShouldDisplayImage
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether text should be displayed.
    ''' </summary>
    ''' <value>true if an implementing control should display text; otherwise false.</value>
    Protected ReadOnly Property ShouldDisplayText() As Boolean Implements IValueList.ShouldDisplayText
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Indicates how the list should be sorted if ValueListItem objects exist within it.
    ''' </summary>
    ''' <value>true if the list should be sorted by value, otherwise false to sort by display text.</value>
    ''' <remarks>
    ''' <para class="body">If SortByValue returns false then the list will be sorted in order of display since the control that consumes the list may display differently from the values.</para>
    ''' </remarks>
    Protected ReadOnly Property SortByValue() As Boolean Implements IValueList.SortByValue
        Get
            'Sort by value if the valuemeber = displaymember only
            'Basically sort by what is shown
            Return DisplayMember = ValueMember
        End Get
    End Property

#End Region

#End Region

#Region "Search the table"



    Private Sub StartSearch()
        'Read the search text
        Dim strSearchText As String = Me.txtFind.Text

        ' An empty search rebinds the full source synchronously and starts no worker.
        If strSearchText = String.Empty Then
            'Reset to default source
            BindToSource(False)

            Me.loadIndicator.Active = False
            Me.loadIndicator.Visible = False
        Else
            Me.loadIndicator.Active = True
            Me.loadIndicator.Visible = True

            'Search table
            Dim async As New AsyncPresenterHelper(New MultiView)

            ' Cancel all other searches
            For Each hs As AsyncPresenterHelper In m_hsWorkers
                hs.CancelProcess()
            Next

            'Add worker to collection
            m_hsWorkers.Add(async)

            'Add event handlers
            AddHandler async.DoWork, AddressOf m_bgSearch_DoWork
            AddHandler async.AfterRunWorkerCompleted, AddressOf m_bgSearch_RunWorkerCompleted

            'Begin search
            async.BeginProcess(strSearchText, True)
        End If
    End Sub

    Private m_hsWorkers As New HashSet(Of AsyncPresenterHelper)

    Private Sub m_bgSearch_DoWork(ByVal sender As Object, ByVal e As AsyncDoWorkEventArgs)

        Dim arg As New ArgWithResult
        arg.SearchText = DirectCast(e.Argument, String)

        'Get the table to search
        Dim dt As DataTable = DtSource
        ' The search reads DtReduced or DtSource from the worker. Results are checked against the
        ' current text on completion.
        If DtReduced IsNot Nothing Then dt = DtReduced

        'Do the search
        Dim filter As New TableFilter
        arg.ResultTable = filter.DoSearch(dt, arg.SearchText, e.AsyncHelper)

        'Return results
        e.Result = arg
    End Sub

    Private Sub m_bgSearch_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim aph As AsyncPresenterHelper = DirectCast(sender, AsyncPresenterHelper)

        'Remove from collection
        m_hsWorkers.Remove(aph)

        ' The worker is removed from the set before this check, so a search that finishes after
        ' disposal still leaves no reference behind.
        If Me.IsDisposed Then Exit Sub 'Control no longer exists
        Dim arg As ArgWithResult = DirectCast(e.Result, ArgWithResult)
        'Skip the already overwritten result
        If arg.SearchText <> Me.txtFind.Text Then Exit Sub

        'Hide loading indicator
        Me.loadIndicator.Active = False
        Me.loadIndicator.Visible = False

        'Bind to new search
        SetSearchBinding(arg.ResultTable)
    End Sub

#End Region

#Region "Request handlers"

#Region "Grid handlers"

    Private m_owner As IValueListOwner
    Private m_SelectedRow As UltraGridRow
    Private m_dtReduced As DataTable = Nothing
    Private m_dtSearch As DataTable
    Private m_dtSource As DataTable
    Private m_dictSource As Dictionary(Of DataRow, Integer)

    ' The de-facto selected datarow. This can become null at random times when the user clicks out of the app.
    Private m_selectedDataRow As DataRow
    Private m_displayMember As String
    Private m_valueMember As String

    Private m_drTemp As DataRow
#End Region

#Region " Data source"

    Private ReadOnly Property IsSourceSet() As Boolean
        Get
            Return DtSource IsNot Nothing
        End Get
    End Property

    Private Sub ThrowErrorIfSourceIndexOutOfRange(ByVal index As Integer)
        'Check index is within range
        If DtSource.Rows.Count <= index Then Throw New System.IndexOutOfRangeException
    End Sub

#End Region


#End Region


#Region " Overrides"

#Region "Keyboard and mouse operations"

#Region "Search the table"

    Private Sub txtSearchAll_EditorButtonClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.EditorButtonEventArgs) Handles txtFind.EditorButtonClick
        'Blank the search text
        txtFind.Text = String.Empty
    End Sub

    Private Sub txtSearchAll_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        StartSearch()
    End Sub
    Private Sub txtSearchAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFind.KeyDown
        If ManageGlobalKeys(sender, e) Then Exit Sub
        ' Down arrow moves focus into the results so arrow keys then drive the grid selection.
        If e.KeyCode = System.Windows.Forms.Keys.Down Then
            'Shift to grid
            grdPickList.Focus()
            e.Handled = True
        End If
    End Sub
    Private Sub grdPickList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdPickList.KeyDown
        If ManageGlobalKeys(sender, e) Then Exit Sub
    End Sub

    Private Function ManageGlobalKeys(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        If ManageHotKey_FindSetFocus(sender, e) Then Return True
        ' Enter commits and closes from either the search box or the grid. Ctrl+Delete clears the
        ' search and is not marked handled.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            CloseUp()
            e.Handled = True
        ElseIf e.Control AndAlso e.KeyCode = System.Windows.Forms.Keys.Delete Then
            txtFind.Text = String.Empty
        End If
        Return e.Handled
    End Function

    Private Function ManageHotKey_FindSetFocus(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
        ' Global hotkey: Ctrl-F jumps to find box
        If e.Control AndAlso e.KeyCode = System.Windows.Forms.Keys.F Then
            txtFind.Focus()
            e.Handled = True
            Return True
        End If
    End Function

#End Region

#End Region


#Region "Mouse clicks / row selection"

    Private m_mouseOverHeader As Boolean
    Private Sub grdPickList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPickList.MouseDown
        ' Remember whether the mouse is over a cell (not a header).
        Dim ugr As UltraGridRow = UltraGridHelper.GetRowFromPoint(grdPickList, e.Location, False, True)
        ' Recorded at mouse down, because MouseClick would otherwise treat a header click used for
        ' sorting as a row pick.
        m_mouseOverHeader = (ugr Is Nothing)
    End Sub

    Private Sub grdPickList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdPickList.MouseClick

        ' Ignore clicks on the column header.
        If m_mouseOverHeader Then
            ' The flag is reset so the next click is judged on its own.
            m_mouseOverHeader = False
            Exit Sub
        End If

        Dim ugr As UltraGridRow = UltraGridHelper.GetRowFromPoint(grdPickList, e.Location, False, True)
        If ugr Is Nothing Then Exit Sub

        ' Special case: if the owner is a valid editorwithcombo, only change the selection
        ' when the item selected in the dropdown differs from the one that's in the EditorWithCombo.
        Dim ewc As EditorWithCombo = TryCast(m_owner, EditorWithCombo)
        ' With a valid EditorWithCombo owner, a click on the row whose value the editor already
        ' holds does not raise a change. The list still closes.
        If Not (ewc IsNot Nothing AndAlso ewc.IsValid) OrElse ObjectToString(ewc.Value) <> ugr.GetCellValue(m_valueMember).ToString Then
            SelectedRowChanged(ugr, True)
        End If

        CloseUp()
    End Sub
    ' This event is especially used when the user changes the selected row using the arrow keys.
    Private Sub grdPickList_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdPickList.AfterSelectChange
        SelectedRowChanged(grdPickList.ActiveRow, False)
    End Sub

    Private Sub SelectedRowChanged(ByVal p_newSelectedRow As UltraGridRow, Optional ByVal p_IsMouseClicked As Boolean = False)

        If ListOwner Is Nothing Then Exit Sub

        'Will check if value is changed (no change if the same)
        If SelectedRow Is p_newSelectedRow AndAlso Not p_IsMouseClicked Then
            Exit Sub
        End If

        SetSelectedDataRowFromGridRow(p_newSelectedRow, False)
        ListOwner.OnSelectedItemChanged()
    End Sub

#End Region

#End Region

#Region "IBaseControl"
    ''' <summary>
    ''' Returns whether the dropdown has a column with this name.
    ''' </summary>
    ''' <param name="columnName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HasColumn(ByVal columnName As String) As Boolean
        Get
            Return Me.grdPickList.Rows.Band.Columns.Exists(columnName)
        End Get
    End Property

    Public ReadOnly Property HasSelectedRow() As Boolean
        Get
            Return SelectedDataRow IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Gets a value from the grid's selected row.
    ''' </summary>
    ''' <param name="columnName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ValueInSelectedRow(ByVal columnName As String) As Object
        Get
            If SelectedDataRow Is Nothing Then Return Nothing
            Return SelectedDataRow(columnName)
        End Get
    End Property

    Public ReadOnly Property TextInSelectedRow(ByVal columnName As String) As String
        Get
            Return ObjectToString(ValueInSelectedRow(columnName))
        End Get
    End Property

#End Region

#Region "Datatable integration"

    ''' <summary>
    ''' Search for something in the underlying datasource and return a table.
    ''' </summary>
    ''' <param name="group"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Search(ByVal group As Group) As DataTable

        Dim filter As New TableFilter
        ' Runs synchronously on the full DtSource, ignoring any reduced table and the search box.
        Return filter.DoSearch(DtSource, group, filter.GetAllColumns(DtSource))

    End Function
    ''' <summary>
    ''' Search for something in the underlying datasource and return a table.
    ''' </summary>
    ''' <param name="group"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Search(ByVal group As Group, ByVal cancelManager As ICancellable) As DataTable

        Dim filter As New TableFilter
        Return filter.DoSearch(DtSource, group, filter.GetAllColumns(DtSource), cancelManager)

    End Function
    ''' <summary>
    ''' Returns a copy of the underlying data table.
    ''' </summary>
    ''' <returns></returns>
    Public Function GetDataAsTable() As DataTable
        ' DataTable.Copy returns structure and data, so edits to the result do not reach the list.
        Return DtSource.Copy
    End Function

#End Region

#Region "Value access"

    Public Function SelectedDropdownValue() As Object
        If SelectedDataRow Is Nothing Then Return Nothing
        Return SelectedDataRow(m_valueMember)
    End Function

    Public Function SelectedDropdownText() As String
        If SelectedDataRow Is Nothing OrElse SelectedDataRow.RowState = DataRowState.Detached Then Return String.Empty
        Return ObjectToString(SelectedDataRow(m_displayMember))
    End Function

    Public Function SelectedRowData() As IBaseRow
        Return DropdownTargetRow.NewRowIfExists(SelectedDataRow)
    End Function

    Private Class DropdownTargetRow
        Implements IBaseRow

        Friend Shared Function NewRowIfExists(ByVal p_dataRow As DataRow) As DropdownTargetRow
            ' No selection gives Nothing rather than an empty row wrapper.
            If p_dataRow Is Nothing Then Return Nothing
            Return New DropdownTargetRow(p_dataRow)
        End Function

        Private Sub New(ByVal p_listObject As DataRow)
            DropDataRow = p_listObject
        End Sub

        'Initialization
        Private Property DropDataRow() As DataRow

        Public ReadOnly Property HasColumn(ByVal columnName As String) As Boolean Implements IBaseRow.HasColumn
            Get
                Return DropDataRow.Table.Columns.Contains(columnName)
            End Get
        End Property

        Public ReadOnly Property GetValue(ByVal columnName As String) As Object Implements IBaseRow.GetValue
            Get
                Return DropDataRow.Item(columnName)
            End Get
        End Property

        Public ReadOnly Property IsDisposed() As Boolean Implements IBaseRow.IsDisposed
            Get
                Return False 'Assume not disposed
            End Get
        End Property
    End Class

#End Region


    Private Class ArgWithResult
        Public Property SearchText As String
        Public Property ResultTable As DataTable
    End Class


#Region "To be phased out"

#Region "Cleanup"

    ''' <summary>
    ''' Pending searches are cancelled before the grid is erased. A completion that still arrives
    ''' exits on IsDisposed.
    ''' </summary>
    Private Sub DoDispose()
        CleanupMembers()
    End Sub

    Private Sub CleanupMembers()
        'Empty multithreading
        For Each hs As AsyncPresenterHelper In m_hsWorkers
            hs.CancelProcess()
        Next

        If m_editControl IsNot Nothing Then m_editControl.Dispose()
        EraseGrid()
    End Sub
#End Region

    Private Sub EraseGrid()
        If Not Me.m_SelectedRow Is Nothing Then Me.m_SelectedRow.Dispose()
        If Not m_dtSource Is Nothing Then m_dtSource.Dispose()
        If Not m_dtSearch Is Nothing Then m_dtSearch.Dispose()

        InfragisticsHelper.EraseGrid(grdPickList)
    End Sub
#End Region

End Class
End Namespace
