' Represents one band in a hierarchy of bands shown in an Infragistics UltraGrid. It keeps the
' band's model state, a key/value table holding the band's DataSet, sort clause, load-on-demand
' count and search text. It copies the primary table's columns into an UltraDataBand and sets up
' the matching grid band: captions, visibility, dropdowns, sort indicators, and add/update/delete
' permissions from the action set. Child bands are created through AddChildBand and walked
' recursively for lookup, searching and clearing. The nested band manager owns the action set and
' row factory, and raises dropdown-refresh requests that the band answers by fetching dropdown
' tables. Initialize must supply the model state before the data-dependent members are used.
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.Generic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource
Imports Unique.Utilities
Imports Unique.CoreBase.Root

Namespace ControlUtilities.GridTreeController
Public Class ZenleMexBand
    ''' <summary>
    ''' Generated once per instance. It forms part of the fallback Key until a data band is
    ''' attached, so two bands sharing a list action key still get distinct keys.
    ''' </summary>
    Private m_objectGuid As System.Guid
    Private m_treeController As UniqueGridTreeController
    ''' <summary>
    ''' Declared WithEvents so the manager's DropdownNeedsRefresh event reaches
    ''' m_bandManager_DropdownNeedsRefresh.
    ''' </summary>
    Private WithEvents m_bandManager As UniqueBandManager
    Private m_childBandList As List(Of ZenleMexBand)
    Private m_parentBand As ZenleMexBand
    Private m_ultraDataBandObject As UltraDataBand
    ''' <summary>
    ''' Stays Nothing until Initialize runs. Its HashTable holds "DataSet" and may also hold
    ''' "OrderByClause", "LoadOnDemand_BlockSize", "LoadOnDemand_RecordCount" and the saved-search
    ''' and search-text keys.
    ''' </summary>
    Private m_initialModelState As Unique.Utilities.ModelState
    Private m_ultraGridControl As UltraGrid
    ''' <summary>
    ''' Row manager for a new row that has not been committed yet. HasPendingAddRow drops it once it
    ''' is detected as stale.
    ''' </summary>
    Private m_pendingAddRow As UniqueRowManager
    ''' <summary>Property determines the default base indentation for all rows in this band. This allows users to visually see a row belongs to a lower band.</summary>
    Private m_BandIndentation As Integer = 20

    ''' <summary>
    ''' Wraps the action set in a new band manager, so the band gets a default row factory.
    ''' </summary>
    Public Sub New(ByVal p_treeController As UniqueGridTreeController, ByVal actionSet As UniqueActionSet, Optional ByVal p_parentBand As ZenleMexBand = Nothing)
        'ZenleMexBand (constructor)
        'Required Args:  p_treeController - Grid Tree Controller to manage
        MyBase.New()
        Me.New_Initialize(p_treeController, New UniqueBandManager(actionSet), p_parentBand)
    End Sub
    ''' <summary>
    ''' Takes the caller's band manager, so a derived manager with overridden hooks can be supplied.
    ''' </summary>
    Public Sub New(ByVal p_treeController As UniqueGridTreeController, ByVal p_bandManager As UniqueBandManager, Optional ByVal p_parentBand As ZenleMexBand = Nothing)
        'ZenleMexBand (constructor)
        'Required Args:  p_treeController - Grid Tree Controller to manage
        MyBase.New()
        Me.New_Initialize(p_treeController, p_bandManager, p_parentBand)
    End Sub

    Private Sub New_Initialize(ByVal p_treeController As UniqueGridTreeController, ByVal p_bandManager As UniqueBandManager, Optional ByVal p_parentBand As ZenleMexBand = Nothing)
        Me.m_allowAddNewOption = AllowAddNew.TemplateOnTop
        Me.m_treeController = p_treeController
        Me.m_bandManager = p_bandManager
        Me.m_bandManager.RowFactory.RelatedBand = Me
        Me.m_ultraGridControl = p_treeController.UltraGridRef
        Me.m_parentBand = p_parentBand
        Me.m_objectGuid = System.Guid.NewGuid
        Me.m_AllowSort = True
    End Sub

    ''' <summary>
    ''' Chooses which rows get AcceptChanges for a completed action. A full save accepts the whole
    ''' dataset, every table included. Delete, modify and add accept only the rows of table 0 in the
    ''' matching state. In VB, Nothing compares equal to String.Empty, so a Nothing key also raises
    ''' ArgumentNullException. Any other key raises ArgumentException. If two action keys are equal,
    ''' the first matching Case wins.
    ''' </summary>
    Public Sub AcceptChangesInDatasetByAction(actionKey As String)
        If actionKey = String.Empty Then Throw New ArgumentNullException("actionKey")
        Select Case actionKey
            Case Me.Actions.FullSaveActionKey
                Me.BandDataSet.AcceptChanges()
            Case Me.Actions.DeleteActionKey
                Me.AcceptChangesInDatasetByRowState(DataRowState.Deleted)
            Case Me.Actions.ModifyActionKey
                Me.AcceptChangesInDatasetByRowState(DataRowState.Modified)
            Case Me.Actions.AddActionKey
                Me.AcceptChangesInDatasetByRowState(DataRowState.Added)
            Case Else
                Throw New ArgumentException("The action key, " & actionKey & ", does not exist in the action set for this band", "actionKey")
        End Select
    End Sub

    ''' <summary>
    ''' Matching rows are collected first and accepted afterwards. AcceptChanges on a Deleted row
    ''' removes it from the Rows collection, and changing the collection inside the For Each over it
    ''' would break the enumeration.
    ''' </summary>
    Private Sub AcceptChangesInDatasetByRowState(whichRowState As DataRowState)
        Dim rowList As New List(Of DataRow)
        Dim dr As DataRow
        For Each dr In Me.BandDataSet.Tables(0).Rows
            If dr.RowState = whichRowState Then
                rowList.Add(dr)
            End If
        Next
        For Each dr In rowList
            dr.AcceptChanges()
        Next
    End Sub

    Public ReadOnly Property Actions() As UniqueActionSet
        Get
            Return Me.m_bandManager.ActionSet
        End Get
    End Property

    ''' <summary>
    ''' The new child shares this band's tree controller and grid, and records this band as its
    ''' parent. It is appended to the child list, so children keep their creation order.
    ''' </summary>
    Public Function AddChildBand(ByVal actionSet As UniqueActionSet, Optional ByVal SetCardView As Boolean = False) As ZenleMexBand
        'AddChildBand (function)  --  Adds band object under this parent band object.
        'Required Args:  actionSet -- Knows operations that can be performed on child band's data objects
        'Return:  A reference to the object band added.

        Dim newBandObj As ZenleMexBand = New ZenleMexBand(Me.m_treeController, actionSet, Me)
        Me.AddChildBand_UpdateChildList(newBandObj)
        Return newBandObj
    End Function
    Public Function AddChildBand(ByVal bandManager As UniqueBandManager) As ZenleMexBand
        'AddChildBand (function)  --  Adds band object under this parent band object.
        'Required Args:  bandManager -- Controls the behavior of a UniqueBand
        '
        'Return:  A reference to the object band added.

        Dim newBandObj As ZenleMexBand = New ZenleMexBand(Me.m_treeController, bandManager, Me)
        Me.AddChildBand_UpdateChildList(newBandObj)
        Return newBandObj
    End Function

    ''' <summary>
    ''' The list is created on the first child. ChildBandList therefore stays Nothing for leaf
    ''' bands, which is why HasChildBand and the recursive walks test for Nothing.
    ''' </summary>
    Private Sub AddChildBand_UpdateChildList(ByVal thisChildBand As ZenleMexBand)
        If Me.m_childBandList Is Nothing Then Me.m_childBandList = New List(Of ZenleMexBand)
        Me.m_childBandList.Add(thisChildBand)
    End Sub

    Private m_AllowSort As Boolean
    Public Property [AllowSort]() As Boolean
        Get
            Return m_AllowSort
        End Get
        Set(ByVal value As Boolean)
            m_AllowSort = value
        End Set
    End Property

    Public Property BandIndentation() As Integer
        Get
            Return m_BandIndentation
        End Get
        Set(ByVal value As Integer)
            m_BandIndentation = value
        End Set
    End Property

    Private m_bandCaption As String
    ''' <summary>
    ''' The getter turns Nothing into an empty string. The setter always stores the value, but
    ''' pushes it to the grid only when a data band is attached, a grid exists and the grid layout
    ''' has a band under Key. Header visibility: Default shows the header only for a non-empty
    ''' caption, while True and False force it.
    ''' </summary>
    Public Property BandCaption() As String
        Get
            If Me.m_bandCaption Is Nothing Then
                Me.m_bandCaption = String.Empty
            End If
            Return Me.m_bandCaption
        End Get
        Set(ByVal value As String)
            Me.m_bandCaption = value
            If Me.m_ultraDataBandObject Is Nothing Then Return
            If Me.Grid Is Nothing Then Return
            If Not Me.Grid.DisplayLayout.Bands.Exists(Key) Then Return
            With Me.Grid.DisplayLayout.Bands(Key)
                .Header.Caption = Me.m_bandCaption
                Select Case Me.m_bandCaptionVisible
                    Case Infragistics.Win.DefaultableBoolean.Default
                        .HeaderVisible = (Me.m_bandCaption <> String.Empty)
                    Case Infragistics.Win.DefaultableBoolean.True
                        .HeaderVisible = True
                    Case Infragistics.Win.DefaultableBoolean.False
                        .HeaderVisible = False
                End Select
            End With
        End Set
    End Property

    Private m_bandCaptionVisible As Infragistics.Win.DefaultableBoolean
    ''' <summary>
    ''' Assigning BandCaption to itself re-runs the caption setter, so the new visibility rule is
    ''' applied to the grid band at once.
    ''' </summary>
    Public Property [BandCaptionVisible]() As Infragistics.Win.DefaultableBoolean
        Get
            Return Me.m_bandCaptionVisible
        End Get
        Set(ByVal value As Infragistics.Win.DefaultableBoolean)
            Me.m_bandCaptionVisible = value
            Me.BandCaption = Me.BandCaption
        End Set
    End Property


    Public Overrides Function ToString() As String
        Return "Search " & Me.BandCaption
    End Function

    ''' <summary>
    ''' Reads the "DataSet" entry of the model state. It is Nothing before Initialize, and
    ''' PrimaryDataTable and RowCount rely on that.
    ''' </summary>
    Public ReadOnly Property BandDataSet() As DataSet
        Get
            If Me.m_initialModelState Is Nothing Then Return Nothing
            Return CType(Me.m_initialModelState.HashTable("DataSet"), DataSet)
        End Get
    End Property

    Public ReadOnly Property BandManager() As UniqueBandManager
        Get
            Return Me.m_bandManager
        End Get
    End Property

    ''' <summary>
    ''' Binds only when the grid layout already contains a band under the data band's key.
    ''' ExistsInGrid reads RelatedUltraDataBand.Key, so Initialize must have attached the data band
    ''' first.
    ''' </summary>
    Public Sub BindBandToTheGrid()
        If Not Me.ExistsInGrid Then Return
        Me.InitializeUltraDataBandFromDataTable()
    End Sub

    ''' <summary>
    ''' Delegates to BindBandToTheGrid.
    ''' </summary>
    Public Sub BindBandToGrid(ByVal refreshCustomDropdowns As Boolean)
        Me.BindBandToTheGrid()
    End Sub

    Public ReadOnly Property ChildBandList() As List(Of ZenleMexBand)
        Get
            Return Me.m_childBandList
        End Get
    End Property

    ''' <summary>
    ''' Flattens the subtree in pre-order: this band first, then each child's subtree in list order.
    ''' For example, a root with children A (which has child A1) and B gives [root, A, A1, B].
    ''' </summary>
    Public Function GetAllChildBands() As List(Of ZenleMexBand)
        Dim lstBands As New List(Of ZenleMexBand)
        Me.GetAllChildBands_AddBandsToList(lstBands)
        Return lstBands
    End Function

    Friend Sub GetAllChildBands_AddBandsToList(lstAllBands As List(Of ZenleMexBand))
        lstAllBands.Add(Me)
        If Me.ChildBandList IsNot Nothing Then
            For Each zenleMexBand In Me.ChildBandList
                zenleMexBand.GetAllChildBands_AddBandsToList(lstAllBands)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Depth-first search that can match this band itself. It returns the first band whose Key
    ''' equals the argument, searching children in list order, and Nothing when no band matches.
    ''' </summary>
    Public Function GetChildBandByKey(zenleMexBandKey As String) As ZenleMexBand
        If zenleMexBandKey = Me.Key Then
            Return Me
        ElseIf Me.ChildBandList IsNot Nothing Then
            For Each bandChild In Me.ChildBandList
                Dim zenleMexBand As ZenleMexBand = bandChild.GetChildBandByKey(zenleMexBandKey)
                If zenleMexBand IsNot Nothing Then
                    Return zenleMexBand
                End If
            Next
            Return Nothing
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Searches GetAllChildBands, which includes this band. The result is therefore the first band,
    ''' in pre-order, whose action set contains the key.
    ''' </summary>
    Public Function GetChildBandByActionKey(actionKey As String) As ZenleMexBand
        Dim lstChildBands As List(Of ZenleMexBand) = Me.GetAllChildBands()
        For Each dataBand In lstChildBands
            If dataBand.Actions.ContainsActionKey(actionKey) Then
                Return dataBand
            End If
        Next

        Return Nothing
    End Function

    Public ReadOnly Property Grid() As UltraGrid
        Get
            Return Me.m_ultraGridControl
        End Get
    End Property

    ''' <summary>
    ''' Looks the band up in the grid layout by Key. It returns Nothing when the band is absent or
    ''' when reading the layout throws.
    ''' </summary>
    Public ReadOnly Property [GridBand]() As UltraGridBand
        Get
            Try
                If Me.m_ultraGridControl.DisplayLayout.Bands.Exists(Key) Then
                    Return Me.m_ultraGridControl.DisplayLayout.Bands(Key)
                End If
                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property
    Public ReadOnly Property [HasChildBand]() As Boolean
        Get
            If Me.ChildBandList Is Nothing Then Return False
            Return Me.ChildBandList.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Default property. Before answering, it drops a stale pending row in three cases: its DataRow
    ''' is no longer Detached (it has joined a table), its grid row is disposed, or the DataRow has
    ''' neither a Proposed nor a Current version. When countUnchangedAddRows is False and the row
    ''' manager reports no changes, it returns False but keeps the row. For example, an untouched
    ''' template row gives False for HasPendingAddRow(False) and True for HasPendingAddRow(True).
    ''' </summary>
    Default Public ReadOnly Property [HasPendingAddRow](countUnchangedAddRows As Boolean) As Boolean
        Get
            If Me.PendingAddRow IsNot Nothing Then
                'Check if Pending Add is stale
                If Me.PendingAddRow.RelatedDataRow.RowState <> DataRowState.Detached Then
                    Me.PendingAddRow = Nothing
                ElseIf Me.PendingAddRow.RelatedGridRow IsNot Nothing AndAlso Me.PendingAddRow.RelatedGridRow.Disposed Then
                    Me.PendingAddRow = Nothing
                ElseIf Not Me.PendingAddRow.RelatedDataRow.HasVersion(DataRowVersion.Proposed) AndAlso Not Me.PendingAddRow.RelatedDataRow.HasVersion(DataRowVersion.Current) Then
                    Me.PendingAddRow = Nothing
                ElseIf countUnchangedAddRows = False Then
                    If Me.PendingAddRow.HasChanges = False Then
                        Return False
                    End If
                End If
            End If
            Return Me.PendingAddRow IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Attaches the data band. On the first call, or when forceNewModel is True, it adopts the
    ''' model and reads the load-on-demand block size. Later calls only copy the special keys from
    ''' the reloaded model, so the existing DataSet and sort clause survive. The checks at the end
    ''' run after either branch.
    ''' </summary>
    Friend Sub Initialize(ultraDataBandObject As UltraDataBand, initialModelState As Unique.Utilities.ModelState, Optional forceNewModel As Boolean = False)
        Me.m_ultraDataBandObject = ultraDataBandObject
        If forceNewModel = False AndAlso Me.m_initialModelState IsNot Nothing Then
            'Simply refresh the model 
            Me.RefreshSpecialModelKeys(initialModelState)
        Else
            Me.m_initialModelState = initialModelState
            Me.LoadOnDemandBlockSize = CInt(Me.m_initialModelState.HashTable.Item("LoadOnDemand_BlockSize"))
        End If

        ' This runs after both branches, so a reused model that lacks a "DataSet" entry is
        ' rejected as well.
        If Me.m_initialModelState Is Nothing Then Throw New Exception("Initial modelstate for band does not exist.")
        If Not Me.m_initialModelState.HashTable.Contains("DataSet") Then Throw New Exception("Band modelstate does not contain expected dataset:  Action key = " & Me.m_initialModelState.ActionKey)
    End Sub

    ''' <summary>
    ''' Order matters here. Appearance and caption come first, then the columns built from the
    ''' primary table, then the extended properties and the hidden row-manager column. Permissions
    ''' come last because InitializeGrid_SetBandPermissions loops over the grid band's columns, and
    ''' those must already exist.
    ''' </summary>
    Private Sub InitializeUltraDataBandFromDataTable()
        Dim gridBand As UltraGridBand = Me.Grid.DisplayLayout.Bands(Me.RelatedUltraDataBand.Key)
        Displays.ApplyStandardGridAppearance(gridBand)
        Dim displayHelper As Displays
        With gridBand
            ' Assigning the caption to itself re-runs its setter now that the grid band exists,
            ' which applies the header caption and visibility.
            Me.BandCaption = Me.BandCaption
            If Me.BandIndentation <> 20 Then
                .Indentation = Me.BandIndentation
            End If
        End With

        Me.InitializeDisplayProperties()

        displayHelper = New Displays()
        displayHelper.SetExtendedProperties(Me.BandDataSet, gridBand, Me.m_ultraGridControl, False, 0, False, Nothing)

        ' The hidden "Unique.Row.Manager" object column is added only once. The Exists check keeps
        ' repeated calls, such as the one after MergeNewData, from adding it again.
        If Not Me.m_ultraDataBandObject.Columns.Exists("Unique.Row.Manager") Then
            'Add Required Row Manager Object Column
            Dim column As UltraDataColumn = Me.m_ultraDataBandObject.Columns.Add("Unique.Row.Manager", GetType(Object))
            ' The grid column is found by the data column's index, which relies on the grid band's
            ' columns following the data band's column order.
            With Me.m_ultraGridControl.DisplayLayout.Bands(Me.RelatedUltraDataBand.Key).Columns(column.Index)
                .Hidden = True
            End With
        End If

        Me.InitializeGrid_SetBandPermissions()
    End Sub

    ''' <summary>
    ''' Sets up one grid column for each column of table 0, so BandDataSet must already be loaded.
    ''' </summary>
    Public Sub InitializeDisplayProperties()
        Dim dt As DataTable = Me.PrimaryDataTable
        For Each dc As DataColumn In dt.Columns
            Me.InitializeUltraDataBandFromDataTable_DoColumn(dc)
        Next
    End Sub

    ''' <summary>
    ''' Reuses the data column with the same name or adds one with the DataTable column's type. The
    ''' grid column is found by the same index. Required columns get a " * " suffix and a bold
    ''' header; for example, a required column captioned "Name" becomes "Name * ". A column is
    ''' hidden unless ColumnVisible allows it, and only visible columns get a dropdown, edit mode,
    ''' length limit, sort indicator and width.
    ''' </summary>
    Private Sub InitializeUltraDataBandFromDataTable_DoColumn(dc As DataColumn)
        Dim col As UltraDataColumn
        If Me.m_ultraDataBandObject.Columns.Exists(dc.ColumnName) Then
            col = Me.m_ultraDataBandObject.Columns(dc.ColumnName)
        Else
            col = Me.m_ultraDataBandObject.Columns.Add(dc.ColumnName, dc.DataType)
        End If

        Dim gridCol As UltraGridColumn = Me.m_ultraGridControl.DisplayLayout.Bands(Me.RelatedUltraDataBand.Key).Columns(col.Index)
        With gridCol
            If Unique.CAIRS.Common.Display.Properties.ColumnRequired(dc) Then
                .Header.Caption = dc.Caption & " * "
                .Header.Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            Else
                .Header.Caption = dc.Caption
                .Header.Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.Default
            End If

            .Hidden = Not Unique.CAIRS.Common.Display.Properties.ColumnVisible(dc, True)
            If Not .Hidden Then
                ' When the helper sets up a dropdown, edit mode and MaxLength are left as the
                ' helper configured them.
                Dim columnHasDropdown As Boolean = Displays.CheckForAndSetupDropdownIfFound(dc, Me.BandDataSet, Me.m_ultraGridControl, gridCol, Nothing)
                If Not columnHasDropdown Then
                    If Unique.CAIRS.Common.Display.Properties.ColumnReadOnly(dc) Then
                        .CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                    Else
                        .CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                    End If
                    ' DataColumn.MaxLength is -1 when there is no limit, so unlimited columns keep
                    ' the grid's own setting.
                    If dc.MaxLength >= 0 Then
                        .MaxLength = dc.MaxLength
                    End If
                End If


                Me.SetColumnSortIndicator(gridCol)

                Displays.ApplyStandardGridColumnWidth(gridCol)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Returns the 1-based position of the first case-insensitive occurrence of colKey that has a
    ''' non-key character or a string end on both sides, or 0 if there is none. For example, with
    ''' text "ORDER BY OrderId, Id DESC" and key "Id", the hit at 15 is rejected because "r"
    ''' precedes it. The next hit, at 19, has spaces on both sides and is returned.
    ''' </summary>
    Private Shared Function FindWholeColumnKey(text As String, colKey As String) As Integer
        Dim idx As Integer = InStr(text, colKey, CompareMethod.Text)
        While idx > 0
            Dim idxAfter As Integer = idx + Len(colKey)
            ' String.Chars is 0-based while InStr is 1-based, so the preceding character is at idx
            ' - 2 and the following one at idxAfter - 1.
            Dim okBefore As Boolean = (idx = 1) OrElse Not IsColumnKeyChar(text.Chars(idx - 2))
            Dim okAfter As Boolean = (idxAfter > text.Length) OrElse Not IsColumnKeyChar(text.Chars(idxAfter - 1))
            If okBefore AndAlso okAfter Then Return idx
            ' The search restarts one position past the rejected hit, so every later occurrence is
            ' tested.
            idx = InStr(idx + 1, text, colKey, CompareMethod.Text)
        End While
        Return 0
    End Function

    Private Shared Function IsColumnKeyChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c
    End Function

    ''' <summary>
    ''' Set only while SortIndicator is being assigned in code. While it is set, UpdateSortOrder
    ''' returns False without touching the sort clause.
    ''' </summary>
    Private m_initSortIndicator As Boolean
    ''' <summary>
    ''' Runs only with server-side sorting. With no "OrderByClause" entry the indicator is None.
    ''' Otherwise only a column found before the first comma, the primary sort, gets an indicator,
    ''' and it is Descending when " desc" follows it before the next comma. For example, with "Name
    ''' DESC, Id", Name is at 1, the comma is at 10 and desc is at 5, so Name is Descending. Id, at
    ''' 12, gets None.
    ''' </summary>
    Private Sub SetColumnSortIndicator(gridCol As UltraGridColumn)
        Dim returnColumnSortIndicator As SortIndicator
        If Not Me.m_treeController.UseServerSideSort Then Return
        If Not Me.m_initialModelState.HashTable.Contains("OrderByClause") Then
            gridCol.SortIndicator = SortIndicator.None
        Else
            Dim initOrderBy As String = Unique.Utilities.StringManip.ObjectToCStr(Me.m_initialModelState.HashTable("OrderByClause"))
            Dim idxFirstComma As Integer = InStr(initOrderBy, ",")
            Dim idxInStr As Integer = FindWholeColumnKey(initOrderBy, gridCol.Key)
            Try
                ' Returning from inside Try still runs the Finally block, so the None indicator is
                ' still applied.
                If idxInStr <= 0 Then
                    returnColumnSortIndicator = SortIndicator.None
                    Return
                ElseIf idxInStr > idxFirstComma AndAlso idxFirstComma > 0 Then
                    returnColumnSortIndicator = SortIndicator.None
                Else
                    Dim idxNextComma As Integer = InStr(idxInStr, initOrderBy, ",")
                    Dim idxDESC As Integer = InStr(idxInStr, initOrderBy, " desc", CompareMethod.Text)
                    ' With no later comma, any " desc" after the column marks it as descending.
                    ' With a later comma, " desc" must come before that comma. Every other case is
                    ' ascending.
                    If idxNextComma = 0 AndAlso idxDESC > 0 Then
                        'This is last sort item, and is sorted DESC
                        returnColumnSortIndicator = SortIndicator.Descending
                    ElseIf idxNextComma > idxDESC AndAlso idxDESC > 0 Then
                        'We have an occurance of DESC that comes before the next comma; therfeore order is DESC
                        returnColumnSortIndicator = SortIndicator.Descending
                    Else
                        returnColumnSortIndicator = SortIndicator.Ascending
                    End If
                End If
            Finally
                ' The indicator is written only when it changes, with the guard flag raised. The
                ' inner Finally lowers the flag even if the assignment throws.
                If returnColumnSortIndicator <> gridCol.SortIndicator Then
                    m_initSortIndicator = True
                    Try
                        gridCol.SortIndicator = returnColumnSortIndicator
                    Finally
                        m_initSortIndicator = False
                    End Try
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Parses the current clause into sort items with the DAO command builder, inserts this column
    ''' first with the direction the grid already shows, and rebuilds the clause. It returns False
    ''' when the trimmed result equals the stored clause, or while the guard flag is set. The clause
    ''' is stored only when updateSortAfterTest is True, so callers can first test whether a re-sort
    ''' would change anything.
    ''' </summary>
    Friend Function [UpdateSortOrder](gridCol As UltraGridColumn, updateSortAfterTest As Boolean) As Boolean
        'Returns True if sort order is changed from original
        If m_initSortIndicator Then Return False

        'NOTE: gridCol.SortIndicator for this column has been updated ALREADY

        Dim curOrderByClause As String = StringManip.ObjectToString(Me.m_initialModelState.HashTable("OrderByClause"))

        Dim daoManager As DAOCore.IDAOManager = DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim builder = daoManager.CreateCommandBuilder
        Dim lstSortItems As List(Of DAOCore.DAODataCommand.SortItem) = builder.ParseOrderByClause(curOrderByClause)

        Dim primarySortItem As New DAOCore.DAODataCommand.SortItem(gridCol.Key)
        If gridCol.SortIndicator = SortIndicator.Descending Then
            primarySortItem.Direction = DAOCore.DAODataCommand.SortItem.SortDirection.Descending
        End If

        lstSortItems.Insert(0, primarySortItem)
        builder.AddOrderByFromSortList(lstSortItems)
        Dim newOrderByClause As String = builder.ToString.Trim

        If newOrderByClause = curOrderByClause Then
            Return False
        End If
        If updateSortAfterTest Then
            m_initialModelState.HashTable("OrderByClause") = newOrderByClause
        End If
        Return True
    End Function
    ''' <summary>
    ''' String-based variant. It finds the column as a plain substring after the "ORDER BY "
    ''' handling, and returns False when the column is already the primary sort in the same
    ''' direction. Otherwise it removes the column's entry and puts the column first. For example,
    ''' with the remainder "Name, Id DESC" and Id now ascending: Id is at 7, after the first comma
    ''' at 5. There is no next comma, so the text is cut at that comma to "Name", and the result is
    ''' "ORDER BY Id,Name".
    ''' </summary>
    Friend Function [UpdateSortOrderOld](gridCol As UltraGridColumn, updateSortAfterTest As Boolean) As Boolean
        'Returns True if sort order is changed from original
        'NOTE: gridCol.SortIndicator for this column has been updated ALREADY
        Dim strNewOrder As String
        Dim curOrderByClause As String
        If m_initialModelState.HashTable.Contains("OrderByClause") AndAlso Not m_initialModelState.HashTable("OrderByClause") Is Nothing Then
            curOrderByClause = m_initialModelState.HashTable("OrderByClause").ToString
            Dim idxPos As Integer = StringManip.InStrEnd(curOrderByClause, "ORDER BY ", 1, CompareMethod.Text)
            If idxPos > 0 Then
                curOrderByClause = Mid(curOrderByClause, idxPos)
            End If
            Dim idxInStr As Integer = InStr(curOrderByClause, gridCol.Key, CompareMethod.Text)
            If idxInStr > 0 Then
                Dim idxFirstComma As Integer = InStr(curOrderByClause, ",")
                Dim idxNextComma As Integer = InStr(idxInStr, curOrderByClause, ",")
                If idxInStr < idxFirstComma OrElse idxFirstComma = 0 Then
                    Dim idxDESC As Integer = InStr(idxInStr, curOrderByClause, " desc", CompareMethod.Text)
                    If idxFirstComma > idxDESC OrElse (idxFirstComma = 0 AndAlso idxDESC > 0) Then
                        If idxDESC = 0 Then
                            'This was an ascending sort and it is staying ascending
                            If gridCol.SortIndicator = SortIndicator.Ascending Then
                                Return False
                            End If
                        Else
                            If gridCol.SortIndicator = SortIndicator.Descending Then
                                Return False
                            End If
                        End If
                    Else
                        'This column is an ascending item because it has a comma right after it
                        If gridCol.SortIndicator = SortIndicator.Ascending Then
                            Return False
                        End If
                    End If
                End If
                ' Removes the column's entry. With a following comma, the text from the column
                ' through that comma is cut out. With no following comma, the text is cut back to
                ' the previous comma, or to just before the column.
                If idxNextComma > 0 Then
                    curOrderByClause = Microsoft.VisualBasic.Left(curOrderByClause, (idxInStr - 1)) & Microsoft.VisualBasic.Mid(curOrderByClause, idxNextComma + 1)
                Else
                    Dim idxLastComma As Integer = InStrRev(curOrderByClause, ",", idxInStr)
                    If idxLastComma > 0 Then
                        idxInStr = idxLastComma
                    End If
                    curOrderByClause = Left(curOrderByClause, idxInStr - 1)
                End If
            End If

            strNewOrder = gridCol.Key
            If gridCol.SortIndicator = SortIndicator.Descending Then
                strNewOrder = strNewOrder & " DESC"
            End If
            ' An empty remainder means this column was the only entry, so no separating comma is
            ' added.
            If curOrderByClause.Trim = String.Empty Then
                curOrderByClause = strNewOrder
            Else
                curOrderByClause = strNewOrder & "," & curOrderByClause
            End If
        Else
            curOrderByClause = gridCol.Key
            If gridCol.SortIndicator = SortIndicator.Descending Then
                curOrderByClause = curOrderByClause & " DESC"
            End If
        End If

        strNewOrder = "ORDER BY " & curOrderByClause
        If updateSortAfterTest Then
            m_initialModelState.HashTable("OrderByClause") = strNewOrder
        End If
        Return True
    End Function

    ''' <summary>
    ''' Maps the action set onto the grid band under Key, which equals the data band's key once
    ''' Initialize has run. Adding uses the configured AllowAddNewOption when allowed. When
    ''' modifying is not allowed, updates are turned off and every column's buttons show only on
    ''' mouse enter. Deleting follows its own flag.
    ''' </summary>
    Private Sub InitializeGrid_SetBandPermissions()


        With Me.m_ultraGridControl.DisplayLayout.Bands(Me.Key)
            If Me.Actions.AllowAddNew Then
                .Override.AllowAddNew = Me.m_allowAddNewOption
            Else
                .Override.AllowAddNew = AllowAddNew.No
            End If
            If Me.Actions.AllowModify Then
                .Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
            Else
                .Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False

                For Each column As UltraGridColumn In .Columns
                    column.ButtonDisplayStyle = ButtonDisplayStyle.OnMouseEnter
                Next
            End If
            If Me.Actions.AllowDelete Then
                .Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True
            Else
                .Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
            End If
        End With
    End Sub

    Private m_allowAddNewOption As AllowAddNew
    ''' <summary>
    ''' The setter applies the option at once, but only when the band exists in the grid and its
    ''' actions allow adding. Otherwise the grid keeps whatever the permission setup wrote.
    ''' </summary>
    Public Property AllowAddNewOption As AllowAddNew
        Get
            Return m_allowAddNewOption
        End Get
        Set(value As AllowAddNew)
            m_allowAddNewOption = value
            If Me.GridBand IsNot Nothing Then
                If Me.Actions.AllowAddNew Then
                    Me.GridBand.Override.AllowAddNew = Me.m_allowAddNewOption
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property InitialModelState As Unique.Utilities.ModelState
        Get
            Return m_initialModelState
        End Get
    End Property

    Private m_LoadOnDemandBlockSize As Integer
    Friend Property LoadOnDemandBlockSize As Integer
        Get
            Return m_LoadOnDemandBlockSize
        End Get
        Set(value As Integer)
            m_LoadOnDemandBlockSize = value
        End Set
    End Property


    ''' <summary>
    ''' Reads RelatedUltraDataBand.Key, so the data band must already be attached.
    ''' </summary>
    Public ReadOnly Property ExistsInGrid() As Boolean
        Get
            Return Me.Grid.DisplayLayout.Bands.Exists(Me.RelatedUltraDataBand.Key)
        End Get
    End Property
    ''' <summary>
    ''' Once a data band is attached, this is its key. Before that, it is the list action key with
    ''' dots replaced by spaces, followed by the instance GUID. The value therefore changes when
    ''' Initialize attaches the data band.
    ''' </summary>
    Public ReadOnly Property Key() As String
        Get
            If Not Me.m_ultraDataBandObject Is Nothing Then
                Return Me.m_ultraDataBandObject.Key
            End If
            Return Replace(Me.Actions.ListActionKey, ".", " ") & Me.m_objectGuid.ToString
        End Get
    End Property

    ''' <summary>
    ''' Merges table by table. Tables that the band's dataset lacks are copied in whole. For
    ''' existing tables, rows whose "ValueKEY" text is already in the original table are skipped and
    ''' the others are imported. The ValueKEY ordinal taken from the original table is also used on
    ''' the new rows, so both tables must place that column at the same position. Only rows added to
    ''' table 0 are returned, and the band is re-initialized afterwards.
    ''' </summary>
    Public Function MergeNewData(dsNewData As DataSet) As List(Of DataRow)
        Dim lstAddedDataRows As New List(Of DataRow)
        Dim idxKEY As Integer

        For Each dt As DataTable In dsNewData.Tables
            Dim isTopParentTable As Boolean = (dt Is dsNewData.Tables(0))
            If Me.BandDataSet.Tables.Contains(dt.TableName) Then
                Dim dtOriginalTable As DataTable = Me.BandDataSet.Tables(dt.TableName)
                ' Filled only from rows present before the merge. When the original table has no
                ' ValueKEY column the set stays empty, rowExists stays False, and every incoming
                ' row is imported.
                Dim alreadyExistingSet As New HashSet(Of String)
                If dtOriginalTable.Columns.Contains("ValueKEY") Then
                    idxKEY = dtOriginalTable.Columns("ValueKEY").Ordinal
                    Dim drOriginal As DataRow
                    For Each drOriginal In dtOriginalTable.Rows
                        Dim ValueKEY As String = drOriginal(idxKEY).ToString
                        alreadyExistingSet.Add(ValueKEY)
                    Next
                End If


                Dim rowExists As Boolean = False
                For Each dr As DataRow In dt.Rows
                    If alreadyExistingSet.Count > 0 Then
                        Dim ValueKEY As String = dr(idxKEY).ToString
                        rowExists = alreadyExistingSet.Contains(ValueKEY)
                    End If
                    If rowExists Then
                        'do nothing 
                    Else
                        Dim drNew As DataRow = Me.MergeNewData_AttemptAddRow(dr, dtOriginalTable, isTopParentTable)
                        If isTopParentTable Then
                            lstAddedDataRows.Add(drNew)
                        End If
                    End If
                Next
            Else
                Me.BandDataSet.Tables.Add(dt.Copy)
            End If
        Next

        Me.InitializeUltraDataBandFromDataTable()
        Return lstAddedDataRows
    End Function

    ''' <summary>
    ''' Imports the row and returns the table's last row. On a ConstraintException it turns off
    ''' EnforceConstraints for the whole dataset and retries once. A second failure is wrapped in an
    ''' ApplicationException. Constraints stay off afterwards.
    ''' </summary>
    Private Function MergeNewData_AttemptAddRow(dr As DataRow, dtOriginal As DataTable, findIfAlreadyExisting As Boolean) As DataRow
        Try
            dtOriginal.ImportRow(dr)
            Return dtOriginal.Rows(dtOriginal.Rows.Count - 1)
        Catch ex As ConstraintException

            If dtOriginal.DataSet.EnforceConstraints Then
                dtOriginal.DataSet.EnforceConstraints = False
                Return Me.MergeNewData_AttemptAddRow(dr, dtOriginal, findIfAlreadyExisting)
            Else
                Throw New ApplicationException("Failed to load data.", ex)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Copies only the listed keys that exist in the reloaded model. Keys it lacks keep their old
    ''' values, and other entries such as DataSet and OrderByClause are left untouched.
    ''' </summary>
    Friend Sub RefreshSpecialModelKeys(reloadedModel As Unique.Utilities.ModelState)
        Me.RefreshSpecialModelKeys_ReloadKey(reloadedModel, "SavedSearch_MyRecent")
        Me.RefreshSpecialModelKeys_ReloadKey(reloadedModel, "SavedSearch_MySaved")
        Me.RefreshSpecialModelKeys_ReloadKey(reloadedModel, "SavedSearch_AllRecent")
        Me.RefreshSpecialModelKeys_ReloadKey(reloadedModel, "SavedSearch_AllSaved")
        Me.RefreshSpecialModelKeys_ReloadKey(reloadedModel, "SearchController_SearchText")
        Me.RefreshSpecialModelKeys_ReloadKey(reloadedModel, "LoadOnDemand_RecordCount")

    End Sub

    Private Sub RefreshSpecialModelKeys_ReloadKey(reloadedModel As Unique.Utilities.ModelState, key As String)
        If reloadedModel.HashTable.Contains(key) Then
            Me.m_initialModelState.HashTable(key) = reloadedModel.HashTable(key)
        End If
    End Sub

    Public ReadOnly Property ParentBand() As ZenleMexBand
        Get
            Return Me.m_parentBand
        End Get
    End Property

    Public Property PendingAddRow() As UniqueRowManager
        Get
            Return Me.m_pendingAddRow
        End Get
        Set(ByVal value As UniqueRowManager)
            Me.m_pendingAddRow = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing before the model state holds a dataset. Table 0 is treated as the band's
    ''' rows throughout the band.
    ''' </summary>
    Public ReadOnly Property PrimaryDataTable() As DataTable
        Get
            Dim ds As DataSet = Me.BandDataSet
            If ds Is Nothing Then Return Nothing
            Return ds.Tables(0)
        End Get
    End Property

    Public Property ParentRowSearchColumns As List(Of Unique.Utilities.UniqueModelStateItem)
        Get
            Return Me.m_bandManager.ParentRowSearchColumns
        End Get
        Set(value As List(Of Unique.Utilities.UniqueModelStateItem))
            Me.m_bandManager.ParentRowSearchColumns = value
        End Set
    End Property
    Public ReadOnly Property ParentRowSearchColumnsExists As Boolean
        Get
            Return Me.m_bandManager.ParentRowSearchColumnsExists
        End Get
    End Property

    Public ReadOnly Property RelatedUltraDataBand() As UltraDataBand
        Get
            Return Me.m_ultraDataBandObject
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 with no model. With "LoadOnDemand_RecordCount" present, it returns that stored
    ''' total instead of the loaded rows. Otherwise it counts the rows of table 0, giving 0 when the
    ''' dataset entry or its tables are missing.
    ''' </summary>
    Public ReadOnly Property RowCount() As Integer
        Get
            If Me.m_initialModelState Is Nothing Then Return 0
            If Me.RowCountIsVirtual Then
                Return CInt(Me.m_initialModelState.HashTable("LoadOnDemand_RecordCount"))
            Else
                If Not Me.m_initialModelState.HashTable.Contains("DataSet") Then
                    Return 0
                ElseIf Me.BandDataSet.Tables.Count = 0 Then
                    Return 0
                Else
                    Return Me.PrimaryDataTable.Rows.Count
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' Reads the model state without a Nothing check, so Initialize must have run first; RowCount
    ''' checks before calling it.
    ''' </summary>
    Public ReadOnly Property RowCountIsVirtual As Boolean
        Get
            Return Me.m_initialModelState.HashTable.Contains("LoadOnDemand_RecordCount")
        End Get
    End Property
    Public ReadOnly Property RowFactory() As UniqueRowManagerFactory
        Get
            Return Me.m_bandManager.RowFactory
        End Get
    End Property

    Private m_forcingRefresh As Boolean
    Public Property ForcingRefresh() As Boolean
        Get
            Return Me.m_forcingRefresh
        End Get
        Set(ByVal value As Boolean)
            Me.m_forcingRefresh = value
        End Set
    End Property

    ''' <summary>
    ''' Returns False and does nothing when not forced and the text is unchanged; in VB, Nothing and
    ''' "" compare equal. Otherwise it clears undo history, grid sorting and table 0, and stores the
    ''' text. A top band then clears every descendant's table and resets its data source rows. A
    ''' child band instead clears loaded child data beneath its ancestors' rows.
    ''' </summary>
    Friend Function Search(ByVal p_searchText As String, forceRefresh As Boolean) As Boolean
        If forceRefresh = False Then
            If p_searchText = Me.m_searchText Then
                Return False
            End If
        End If
        Me.m_forcingRefresh = forceRefresh

        Me.Grid.ClearUndoHistory()

        If Me.GridBand IsNot Nothing Then
            Me.GridBand.SortedColumns.Clear()
        End If
        Me.m_searchText = p_searchText
        If Me.PrimaryDataTable IsNot Nothing Then
            Me.PrimaryDataTable.Rows.Clear()
        End If

        If Me.ParentBand Is Nothing Then
            'This is top band; now remove all previous data from child bands
            Search_ClearChildBandDatasets()
            If Me.RelatedUltraDataBand IsNot Nothing Then
                Me.RelatedUltraDataBand.DataSource.Rows.Clear()
                Me.RelatedUltraDataBand.DataSource.Rows.SetCount(1, True)
                Me.RelatedUltraDataBand.DataSource.Rows.NotifyListReset()
            End If
            Return True
        End If

        Search_ClearChildBandDatasets()

        'We need to locate all parent rows and get rid of any child row data that has been loaded

        Dim lstAllParents As New List(Of ZenleMexBand)
        ' Collects the chain from this band up to, but not including, the root: index 0 is this
        ' band and the last entry sits just below the root. For example, for root > A > B called
        ' on B, the list is [B, A]. The walk starts at index 1 with A, then clears B's data at
        ' index 0.
        Dim bandParent As ZenleMexBand = Me
        While bandParent.ParentBand IsNot Nothing
            lstAllParents.Add(bandParent)
            bandParent = bandParent.ParentBand
        End While
        Dim rc As UltraDataRowsCollection = RelatedUltraDataBand.DataSource.Rows
        Search_ClearChildBands(lstAllParents, rc, (lstAllParents.Count - 1))

        Return True
    End Function

    ''' <summary>
    ''' GetAllChildBands includes this band, so its own table is cleared again. Bands without a
    ''' dataset are skipped.
    ''' </summary>
    Private Sub Search_ClearChildBandDatasets()
        Dim lstChildBands As List(Of ZenleMexBand) = Me.GetAllChildBands()
        For Each dataBand In lstChildBands
            If dataBand.PrimaryDataTable Is Nothing Then
                Continue For
            End If
            dataBand.PrimaryDataTable.Rows.Clear()
        Next
    End Sub

    ''' <summary>
    ''' At each level the band is lstAllParents(parentIndex). For every row whose row manager exists
    ''' and has already loaded child data for that band, index 0 clears that data. Higher indexes
    ''' recurse into the row's child rows with the index lowered by one. Rows that never loaded
    ''' children are skipped, so unloaded branches are never expanded.
    ''' </summary>
    Private Sub Search_ClearChildBands(lstAllParents As List(Of ZenleMexBand), rowCollection As UltraDataRowsCollection, parentIndex As Int32)
        Dim bandForClear As ZenleMexBand = lstAllParents.Item(parentIndex)
        Dim manager As UniqueRowManager
        For Each parentDR As UltraDataRow In rowCollection
            If Me.m_treeController.IsRowInitialized(parentDR) Then
                manager = Me.m_treeController.GetRowManager(parentDR)
                If manager.IsChildRowDataInitialized(bandForClear) Then
                    'This is initalized
                    If parentIndex = 0 Then
                        manager.ClearChildRowData(bandForClear)
                    Else
                        Dim rowsToClear As UltraDataRowsCollection = parentDR.GetChildRows(bandForClear.RelatedUltraDataBand)
                        Me.Search_ClearChildBands(lstAllParents, rowsToClear, (parentIndex - 1))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores the text without clearing data, so a later unforced Search with the same text returns
    ''' False.
    ''' </summary>
    Public Sub SetInitialSearchText(initialSearchText As String)
        'Call when used as Parent Row Search Criteria 
        m_searchText = initialSearchText
    End Sub

    Private m_searchText As String
    ''' <summary>
    ''' When the field is empty it is filled once from the model's "SearchController_SearchText".
    ''' Search compares against the field, not this property, so a model value counts there only
    ''' after this property has been read.
    ''' </summary>
    Public ReadOnly Property SearchText() As String
        Get
            If Me.m_searchText = String.Empty Then
                If Me.m_initialModelState IsNot Nothing Then
                    If Me.m_initialModelState.HashTable.Contains("SearchController_SearchText") Then
                        Me.m_searchText = StringManip.ObjectToCStr(Me.m_initialModelState.HashTable("SearchController_SearchText"))
                    End If
                End If
            End If
            Return Me.m_searchText
        End Get
    End Property


    ''' <summary>
    ''' Setting a value moves the previous one into LastSavedSearchName. For example, setting "A"
    ''' and then "B" leaves Next as "B" and Last as "A".
    ''' </summary>
    Public Property NextSavedSearchName() As String
        Get
            Return m_NextSavedSearchName
        End Get
        Set(ByVal value As String)
            m_LastSavedSearchName = m_NextSavedSearchName
            m_NextSavedSearchName = value
        End Set
    End Property
    Private m_NextSavedSearchName As String

    Public ReadOnly Property LastSavedSearchName() As String
        Get
            Return m_LastSavedSearchName
        End Get
    End Property
    Private m_LastSavedSearchName As String

    Private m_tag As Object
    Public Property Tag() As Object
        Get
            Return Me.m_tag
        End Get
        Set(ByVal value As Object)
            Me.m_tag = value
        End Set
    End Property

    ''' <summary>
    ''' An entry with an empty ColumnName copies its fixed value when that value is non-Nothing or
    ''' IncludeIfValueIsNothing is set. Other entries read from the parent row and are skipped when
    ''' parentManager is Nothing. A comma-separated name yields a List(Of Object) in column order.
    ''' Split does not trim, so "A, B" looks up " B". Values are assigned through the indexer,
    ''' overwriting existing keys.
    ''' </summary>
    Friend Sub TransferChildSearchKeysToModel(p_modelState As Unique.Utilities.ModelState, parentManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager)
        For Each parentRowSearchCol As Unique.Utilities.UniqueModelStateItem In Me.ParentRowSearchColumns
            If parentRowSearchCol.ColumnName = String.Empty Then
                If parentRowSearchCol.ValueInModelState IsNot Nothing OrElse parentRowSearchCol.IncludeIfValueIsNothing Then
                    p_modelState.HashTable(parentRowSearchCol.KeyInModelState) = parentRowSearchCol.ValueInModelState
                End If
            ElseIf parentManager IsNot Nothing Then
                Dim colValue As Object
                If parentRowSearchCol.ColumnName.Contains(",") Then
                    Dim keyCols As String() = Split(parentRowSearchCol.ColumnName, ",")
                    Dim lstVals As New List(Of Object)
                    For Each colDef In keyCols
                        lstVals.Add(parentManager(colDef))
                    Next
                    colValue = lstVals
                Else
                    colValue = parentManager(parentRowSearchCol.ColumnName)
                End If

                p_modelState.HashTable(parentRowSearchCol.KeyInModelState) = colValue
            End If
        Next
    End Sub

    Private m_SearchByChildBand As Boolean
    Public Property SearchByChildBand() As Boolean
        Get
            Return Me.m_SearchByChildBand
        End Get
        Set(ByVal value As Boolean)
            Me.m_SearchByChildBand = value
        End Set
    End Property

    ''' <summary>
    ''' Does nothing while the band is not in the grid. With a schema name, it stops if the column's
    ''' dropdown is already preloaded. Otherwise it requests "DropDownList.LIST" for the field and
    ''' uses the returned "DropDownSet". Without a schema name it runs the band's list action with
    ''' an empty GUID and the fixed parent search keys, then takes the table named by
    ''' DropDownTableName. Because Nothing equals String.Empty, the default Nothing takes the second
    ''' route.
    ''' </summary>
    Friend Sub DropdownNeedsRefresh(ByVal fieldNeedingUpdate As String, Optional dropdownListSchemaName As String = Nothing)
        If Me.GridBand Is Nothing Then Return
        If dropdownListSchemaName <> String.Empty Then
            If Me.ColumnIsAlreadyLoaded(fieldNeedingUpdate) Then Return

            Dim lstModelState As New Unique.Utilities.ModelState("DropDownList.LIST")
            lstModelState.HashTable.Add("Field_Name", fieldNeedingUpdate)
            lstModelState.HashTable.Add("SchemaName", dropdownListSchemaName)
            If WinController.TransferControl(lstModelState, Me.Grid.FindForm, True) Then
                Dim dtDropDown As DataTable = CType(lstModelState.HashTable("DropDownSet"), DataTable)
                Me.DropdownUpdateFromDataTable_DoUpdate(fieldNeedingUpdate, dtDropDown, False)
            End If
            Return
        End If
        Dim lstActions As UniqueActionSet = Me.BandManager.ActionSet
        Dim m As New Unique.Utilities.ModelState(lstActions.ListActionKey)
        m.HashTable("GUID") = Guid.Empty
        Me.TransferChildSearchKeysToModel(m, Nothing)
        If WinController.TransferControl(m, Me.Grid.FindForm, True) Then
            Dim ds As DataSet = CType(m.HashTable("DataSet"), DataSet)
            Dim dropdownTableName As String = Display.Properties.DropDownTableName(fieldNeedingUpdate)
            If ds.Tables.Contains(dropdownTableName) Then
                Dim dtDropDown As DataTable = ds.Tables(dropdownTableName)
                Me.DropdownUpdateFromDataTable_DoUpdate(fieldNeedingUpdate, dtDropDown, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same two routes as the overload above, with the custom parameters added to the request. On
    ''' the list-action route the parameters go in first, and TransferChildSearchKeysToModel then
    ''' assigns by indexer. A search column with the same key therefore overwrites a custom value.
    ''' </summary>
    Friend Sub DropdownNeedsRefresh(ByVal fieldNeedingUpdate As String, customParams As List(Of Unique.Utilities.UniqueModelStateItem), Optional dropdownListSchemaName As String = Nothing)
        If Me.GridBand Is Nothing Then Return
        If dropdownListSchemaName <> String.Empty Then
            If Me.ColumnIsAlreadyLoaded(fieldNeedingUpdate) Then Return

            Dim lstModelState As New Unique.Utilities.ModelState("DropDownList.LIST")
            lstModelState.HashTable.Add("Field_Name", fieldNeedingUpdate)
            lstModelState.HashTable.Add("SchemaName", dropdownListSchemaName)
            For Each itm In customParams
                lstModelState.HashTable.Add(itm.KeyInModelState, itm.ValueInModelState)
            Next
            If WinController.TransferControl(lstModelState, Me.Grid.FindForm, True) Then
                Dim dtDropDown As DataTable = CType(lstModelState.HashTable("DropDownSet"), DataTable)
                Me.DropdownUpdateFromDataTable_DoUpdate(fieldNeedingUpdate, dtDropDown, False)
            End If
            Return
        End If
        Dim lstActions As UniqueActionSet = Me.BandManager.ActionSet
        Dim m As New Unique.Utilities.ModelState(lstActions.ListActionKey)
        m.HashTable("GUID") = Guid.Empty
        For Each itm In customParams
            m.HashTable.Add(itm.KeyInModelState, itm.ValueInModelState)
        Next
        Me.TransferChildSearchKeysToModel(m, Nothing)
        If WinController.TransferControl(m, Me.Grid.FindForm, True) Then
            Dim ds As DataSet = CType(m.HashTable("DataSet"), DataSet)
            Dim dropdownTableName As String = Display.Properties.DropDownTableName(fieldNeedingUpdate)
            If ds.Tables.Contains(dropdownTableName) Then
                Dim dtDropDown As DataTable = ds.Tables(dropdownTableName)
                Me.DropdownUpdateFromDataTable_DoUpdate(fieldNeedingUpdate, dtDropDown, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Renames the caller's table to the dropdown table name, which changes the passed object, so
    ''' DoUpdate can replace any same-named table. Unlike the refresh path, this marks the column as
    ''' a dropdown by default.
    ''' </summary>
    Friend Sub DropdownUpdateFromDataTable(fieldNeedingUpdate As String, dtDrop As DataTable, Optional forceAsDropDown As Boolean = True)
        Dim dropdownTableName As String = Display.Properties.DropDownTableName(fieldNeedingUpdate)
        dtDrop.TableName = dropdownTableName
        Me.DropdownUpdateFromDataTable_DoUpdate(fieldNeedingUpdate, dtDrop, forceAsDropDown)
    End Sub
    ''' <summary>
    ''' Replaces any same-named table in the band's dataset with a copy and finds the field's column
    ''' in table 0. It can flag that column as a dropdown, then sets up the grid column. A
    ''' successful setup marks the column preloaded, which makes later schema-based refreshes skip
    ''' it. GridBand must exist and the field must exist in both table 0 and the grid band.
    ''' </summary>
    Private Sub DropdownUpdateFromDataTable_DoUpdate(fieldNeedingUpdate As String, dtDrop As DataTable, Optional forceAsDropDown As Boolean = False)
        Dim dsPrimary As DataSet = Me.BandDataSet
        If dsPrimary.Tables.Contains(dtDrop.TableName) Then
            dsPrimary.Tables.Remove(dtDrop.TableName)
        End If
        dsPrimary.Tables.Add(dtDrop.Copy)
        Dim dtOriginal As DataTable = dsPrimary.Tables(0)
        Dim dcOriginal As DataColumn = dtOriginal.Columns(fieldNeedingUpdate)

        If forceAsDropDown Then Display.Properties.ColumnIsDropdown(dcOriginal) = True
        Dim gridCol As UltraGridColumn = Me.GridBand.Columns(fieldNeedingUpdate)
        Dim grid As UltraGrid = Me.Grid
        If Displays.CheckForAndSetupDropdownIfFound(dcOriginal, dsPrimary, grid, gridCol, Nothing) Then
            Display.Properties.ColumnDropdownIsPreloaded(dcOriginal) = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the preloaded flag that DropdownUpdateFromDataTable_DoUpdate sets on the table 0
    ''' column.
    ''' </summary>
    Private ReadOnly Property ColumnIsAlreadyLoaded(columnName As String) As Boolean
        Get
            Dim dsPrimary As DataSet = Me.BandDataSet
            Dim dtOriginal As DataTable = dsPrimary.Tables(0)
            Dim dcOriginal As DataColumn = dtOriginal.Columns(columnName)
            Return Display.Properties.ColumnDropdownIsPreloaded(dcOriginal)
        End Get
    End Property
    ''' <summary>
    ''' Event-driven refreshes always take the list-action route, because no schema name is passed.
    ''' </summary>
    Private Sub m_bandManager_DropdownNeedsRefresh(ByVal fieldNeedingUpdate As String) Handles m_bandManager.DropdownNeedsRefresh
        Me.DropdownNeedsRefresh(fieldNeedingUpdate)
    End Sub
    ''' <summary>
    ''' Holds the band's action set and row factory. Overridable hooks let derived managers react to
    ''' cell updates, double clicks and closed transfers. A protected helper raises
    ''' DropdownNeedsRefresh, which the owning band handles.
    ''' </summary>
    Public Class UniqueBandManager
        Private m_actionSet As UniqueActionSet
        Private m_rowFactory As UniqueRowManagerFactory
        Public Event DropdownNeedsRefresh(ByVal fieldNeedingUpdate As String)
        Protected Sub RaiseDropdownNeedsRefresh(fieldNeedingUpdate As String)
            RaiseEvent DropdownNeedsRefresh(fieldNeedingUpdate)
        End Sub

        Public Sub New(p_actionSet As UniqueActionSet)
            m_actionSet = p_actionSet
            m_rowFactory = New UniqueRowManagerFactory()
        End Sub
        Public Sub New(p_actionSet As UniqueActionSet, p_rowFactory As UniqueRowManagerFactory)
            m_actionSet = p_actionSet
            m_rowFactory = p_rowFactory
        End Sub

        Public Property ActionSet As UniqueActionSet
            Get
                Return m_actionSet
            End Get
            Set(value As UniqueActionSet)
                m_actionSet = value
            End Set
        End Property

        Friend Overridable Sub BeforeCellUpdate(sender As Object, e As UniqueGridTreeController.BeforeCellUpdateEventArgs)
        End Sub

        ''' <summary>
        ''' Reaches the band through the row factory, so the band constructor must have linked it.
        ''' When the dataset has no unsaved changes and no changed pending add row exists, it
        ''' re-runs the current search with force so the data reloads. HasPendingAddRow(False) also
        ''' drops a stale pending row as a side effect.
        ''' </summary>
        Public Overridable Sub CloseCallback()
            Dim bandControlling As ZenleMexBand = Me.m_rowFactory.RelatedBand
            If Not bandControlling.BandDataSet.HasChanges = True Then
                'Some Transfer Controls bring in recently saved record that get deleted
                If Not bandControlling.HasPendingAddRow(False) Then
                    bandControlling.Search(bandControlling.SearchText, True)
                End If
            End If
            bandControlling = Nothing
        End Sub

        Friend Overridable Sub DoubleClickRow(sender As Object, e As UniqueGridTreeController.DoubleClickRowEventArgs)

        End Sub

        Private m_lstParentRowSearchColumns As List(Of Unique.Utilities.UniqueModelStateItem)
        ''' <summary>
        ''' The list is created on first read. Reading this property, as
        ''' TransferChildSearchKeysToModel does, therefore makes ParentRowSearchColumnsExists return
        ''' True afterwards.
        ''' </summary>
        Public Property ParentRowSearchColumns As List(Of Unique.Utilities.UniqueModelStateItem)
            Get
                If Me.m_lstParentRowSearchColumns Is Nothing Then
                    Me.m_lstParentRowSearchColumns = New List(Of Unique.Utilities.UniqueModelStateItem)
                End If
                Return Me.m_lstParentRowSearchColumns
            End Get
            Set(value As List(Of Unique.Utilities.UniqueModelStateItem))
                Me.m_lstParentRowSearchColumns = value
            End Set
        End Property
        Public ReadOnly Property ParentRowSearchColumnsExists As Boolean
            Get
                Return Me.m_lstParentRowSearchColumns IsNot Nothing
            End Get
        End Property
        ''' <summary>
        ''' Removes every entry with the given key. Matches are collected before removal so the list
        ''' is not changed while it is being enumerated. It does nothing if the list was never
        ''' created.
        ''' </summary>
        Public Sub RemoveParentRowSearchColumnByKey(keyInModelState As String)
            If Me.m_lstParentRowSearchColumns Is Nothing Then Return
            Dim lstSearchItemsForRemoval As New List(Of Unique.Utilities.UniqueModelStateItem)
            For Each searchItem In Me.m_lstParentRowSearchColumns
                If searchItem.KeyInModelState = keyInModelState Then
                    lstSearchItemsForRemoval.Add(searchItem)
                End If
            Next
            For Each searchItem In lstSearchItemsForRemoval
                Me.m_lstParentRowSearchColumns.Remove(searchItem)
            Next

        End Sub

        Public ReadOnly Property RowFactory() As UniqueRowManagerFactory
            Get
                Return m_rowFactory
            End Get
        End Property
    End Class
End Class
End Namespace
