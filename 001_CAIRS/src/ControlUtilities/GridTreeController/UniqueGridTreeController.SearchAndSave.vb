' Tracks unsaved edits, validates, saves and searches for a multi-band grid, and fetches its rows
' from the data source on demand. To save, SaveData commits cell edits, checks HasChanges and
' validation, then builds one composite model state from every band's pending changes and sends it
' through WinController.TransferControl. After that it accepts changes for each successful child
' model and reloads. Loading starts from CellDataRequested: rows whose Tag is still Nothing are
' fetched in aligned blocks by LoadData_FetchFromSource. A flag stops that fetch from re-entering,
' and AfterDataBlockLoaded is raised whether the load succeeds or fails.
Imports System.Data.SqlClient
Imports System.Reflection
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource
Imports CAIRS.ControlUtilities.GridTreeController.ZenleMexBand
Imports CAIRS.ControlUtilities.WinGridUtility
Imports Unique.CoreBase.Binding.ADONet
Imports System.Text.RegularExpressions
Imports Unique.Cairs.APIBase
Imports System.ComponentModel
Imports Microsoft.SqlServer.MessageBox
Imports CAIRS.Common.UIComponent.Selector
Imports DF = CAIRS.Common.UIComponent.DataEntity.DataForm
Imports CTB = CAIRS.Common.UIComponent.DataEntity.ControllerBlock
Imports UB = CAIRS.ControlUtilities.GridTreeController.ZenleMexBand
Imports UG = CAIRS.ControlUtilities.GridTreeController.UniqueGridTree

Namespace ControlUtilities.GridTreeController

Partial Public Class UniqueGridTreeController
    Inherits Unique.Utilities.BaseClass.DisposableBase
    Implements ICAIRSDataForm

#Region " Variables "
    ''' <summary>
    ''' Passed to the load exception handler on every failed on-demand fetch.
    ''' </summary>
    Private m_suppressLoadDataErrorMessages As Boolean

#End Region

#Region " Friend Events "
    ''' <summary>
    ''' Extra model appended after all band models by SaveData_InitializeModelStates and then
    ''' cleared, so it is sent with one save only; while it is set, HasChanges reports True without
    ''' checking the bands.
    ''' </summary>
    Public Property OneTimeSaveModel As Unique.Utilities.ModelState

    ''' <summary>
    ''' Raised once for each per-band child model after its DataSet and display key are set, but
    ''' before it is added to the composite model, so handlers can still change it.
    ''' </summary>
    Public Event SaveDataAfterCreateChildModelState As SaveDataAfterCreateChildModelStateEventHandler
#End Region

#Region " Properties "

#End Region

#Region " Add Bands to Data Source "
    ''' <summary>
    ''' Checks run from cheapest to dearest; the last step builds the whole composite save model
    ''' just to count its child models.
    ''' </summary>
    Public ReadOnly Property HasChanges() As Boolean Implements ICAIRSDataForm.HasChanges
        Get
            ' Returning here keeps SaveData_InitializeModelStates from running, so this getter
            ' never clears OneTimeSaveModel.
            If (Not Me.OneTimeSaveModel Is Nothing) Then Return True

            If Me.PrimaryBand.InitialModelState Is Nothing Then Return False
            If Me.IsDisposed Then Return False
            If Me.m_ultraGridControl.IsDisposed Then Return False

            Dim modelSave As Unique.Utilities.ModelState

            ' Pushes any pending edit into the data source first: with row selection off only an
            ' active cell is committed, otherwise the active row; a commit that throws counts as a
            ' change so callers do not discard the bad edit.
            If Me.m_ultraGridControl.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None Then
                If (Not Me.m_ultraGridControl.ActiveCell Is Nothing) Then
                    Try
                        Me.m_ultraGridControl.UpdateData()
                    Catch ex As System.Exception
                        Return True
                    End Try
                End If
            Else
                If (Not Me.m_ultraGridControl.ActiveRow Is Nothing) Then
                    Try
                        Me.m_ultraGridControl.UpdateData()
                    Catch ex As System.Exception
                        Return True
                    End Try
                End If
            End If


            ' Checked silently here; SaveData repeats it with the message turned on.
            If Me.HasIncompleteNewRecords(False) Then Return True

            ' Bands with no InitialModelState or no DataSet changes add nothing, so an empty
            ' ModelList means nothing to save.
            modelSave = Me.SaveData_InitializeModelStates()

            Return modelSave.ModelList.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Stops at the first failing check, so at most one error message is shown.
    ''' </summary>
    Public Function ValidateData(ByVal showCantSaveErrorIfFound As Boolean) As Boolean
        If (Me.HasIncompleteNewRecords(showCantSaveErrorIfFound)) Then
            Return False
        End If

        If (Me.HasMissingRequiredFields(showCantSaveErrorIfFound)) Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Default property, so the controller can be indexed with the flag directly. A pending add row
    ''' counts as incomplete only when its grid row exists and is no longer the grid's add row;
    ''' pending rows without a grid row are ignored.
    ''' </summary>
    Default Public ReadOnly Property HasIncompleteNewRecords(ByVal showCantSaveErrorIfFound As Boolean) As Boolean

        Get
            Dim allChildBands As List(Of ZenleMexBand) = Me.PrimaryBand.GetAllChildBands

            For Each ub As ZenleMexBand In allChildBands
                If ub.HasPendingAddRow(False) Then
                    If ub.PendingAddRow.RelatedGridRow Is Nothing Then
                    Else
                        If Not ub.PendingAddRow.RelatedGridRow.IsAddRow Then
                            If showCantSaveErrorIfFound Then
                                Dim strContainer As String = ""
                                ' The band caption is added to the message only when the band has
                                ' one.
                                If Not ub.BandCaption Is Nothing Then strContainer = vbCrLf & "The following tree controller has fields missing: " & ub.BandCaption.ToString & ". "
                                DisplayMessage.Show("The data cannot be saved because there are rows that have been added that have not been completely filled out." & _
                                                    "Please complete the remaining information in newly added rows or delete the new rows, and then attempt to save again." & strContainer)
                            End If

                            Return True
                        End If
                    End If
                End If
            Next

            Return False

        End Get

    End Property


    ''' <summary>
    ''' True switches to whole-row selection with click-to-edit; False restores the cell-select
    ''' layout that InitializeGrid sets.
    ''' </summary>
    Public WriteOnly Property SwapCelltoRow() As Boolean
        Set(ByVal value As Boolean)

            With Me.m_ultraGridControl.DisplayLayout.Override
                If value Then
                    .SelectTypeRow = SelectType.Single
                    .SelectTypeCell = SelectType.None
                    .CellClickAction = CellClickAction.Edit
                Else
                    .SelectTypeRow = SelectType.None
                    .SelectTypeCell = SelectType.Single
                    .CellClickAction = CellClickAction.RowSelect
                End If
            End With
        End Set
    End Property

    ''' <summary>
    ''' A row's Tag holds its UniqueRowManager once its data has been loaded, so a Tag of Nothing
    ''' means the row still needs fetching.
    ''' </summary>
    Friend ReadOnly Property IsRowInitialized(ByVal row As UltraDataRow) As Boolean
        Get
            Return (Not row.Tag Is Nothing)
        End Get
    End Property
#End Region

#Region " Search Screen Functions "
    Public ReadOnly Property ParentForm() As System.Windows.Forms.Form
        Get
            ' Nothing when the grid is not yet placed on a form.
            ParentForm = Me.m_ultraGridControl.FindForm

        End Get
    End Property

    Public ReadOnly Property PrimaryBand() As ZenleMexBand
        Get
            Return Me.m_primaryBand

        End Get
    End Property

    Public ReadOnly Property PrimarySearchCustomParameters() As List(Of Unique.Utilities.UniqueModelStateItem)
        Get
            Return Me.PrimaryBand.ParentRowSearchColumns

        End Get
    End Property

    Public Property PrimarySearchGuid() As Guid
        Get
            Return m_primaryRecordSearchGuid
        End Get
        Friend Set(ByVal Value As Guid)
            m_primaryRecordSearchGuid = Value
        End Set
    End Property

    Public ReadOnly Property PrimaryDataSet() As System.Data.DataSet
        Get
            Return Me.PrimaryBand.BandDataSet
        End Get
    End Property

    Public ReadOnly Property BandDataSet(ByVal bandKey As String) As System.Data.DataSet
        Get
            Dim thisBand As ZenleMexBand = Me.PrimaryBand.GetChildBandByKey(bandKey)

            Return thisBand.BandDataSet
        End Get
    End Property

    Public Property UseSearchOnDemand() As Boolean
        Get
            Return m_useSearchOnDemand
        End Get
        Set(Value As Boolean)
            m_useSearchOnDemand = Value
        End Set
    End Property

    Public Property UseLoadOnDemand() As Boolean
        Get
            Return m_useLoadOnDemand
        End Get
        Set(Value As Boolean)
            m_useLoadOnDemand = Value
        End Set
    End Property

    Public Property AllowSort() As Boolean
        Get
            Return m_AllowSort
        End Get
        Set(Value As Boolean)
            m_AllowSort = Value
        End Set
    End Property

    Public ReadOnly Property UltraGridRef() As UltraGrid
        Get
            Return Me.m_ultraGridControl
        End Get
    End Property

    ''' <summary>
    ''' Runs the required-field check on each band's primary table and stops at the first band that
    ''' throws; the exception itself becomes the message when display is requested.
    ''' </summary>
    Public Function HasMissingRequiredFields(ByVal showCantSaveErrorIfFound As Boolean) As Boolean
        Dim allChildBands As List(Of ZenleMexBand) = Me.PrimaryBand.GetAllChildBands

        Dim val As New Validation
        For Each ub As ZenleMexBand In allChildBands

            Dim td As DataTable = ub.PrimaryDataTable

            Try
                val.ThrowErrorIfMissingRequiredFieldsForSave(td, ub.BandCaption)
            Catch e As System.Exception
                If showCantSaveErrorIfFound Then
                    DisplayMessage.ShowErrorForm(Nothing, e, ExceptionMessageBoxSymbol.Error, "")
                End If
                Return True
            End Try

        Next

        Return False
    End Function

    ''' <summary>
    ''' Returns False and does nothing when the row already has a Tag; otherwise asks the band's row
    ''' factory to build a manager for the row from the DataRow.
    ''' </summary>
    Private Function InitializeDataRow(ByVal row As UltraDataRow, ByVal thisBand As ZenleMexBand, ByVal drNew As DataRow) As Boolean
        If Me.IsRowInitialized(row) Then Return False

        Dim rm As UniqueRowManager = thisBand.RowFactory.CreateRowManagerForExistingRow(row, drNew)

        Return True
    End Function

    ''' <summary>
    ''' Unbinds the grid and clears undo history and every band's sort columns before rebinding;
    ''' m_inInitialLoad is true only while binding, and Finally resets it even if binding throws.
    ''' </summary>
    Private Sub InitializeDataSource()

        Me.m_ultraGridControl.DataSource = Nothing
        Me.m_ultraGridControl.ClearUndoHistory()

        Dim eB As Infragistics.Win.UltraWinGrid.BandEnumerator = m_ultraGridControl.DisplayLayout.Bands.GetEnumerator()
        Do While (eB.MoveNext)
            With eB.Current
                .SortedColumns.Clear()
            End With
        Loop

        Try
            Me.m_inInitialLoad = True
            Me.m_ultraGridControl.DataSource = Me.m_UltraData
        Finally
            Me.m_inInitialLoad = False
        End Try
    End Sub

    ''' <summary>
    ''' LoadOnDemand makes the grid ask for cell values as rows come into view, which drives
    ''' CellDataRequested; ExternalSortMulti leaves sorting to code outside the grid.
    ''' </summary>
    Private Sub InitializeGrid()
        With Me.m_ultraGridControl.DisplayLayout
            .TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
            .ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.MultiBand
            .LoadStyle = Infragistics.Win.UltraWinGrid.LoadStyle.LoadOnDemand
        End With

        With Me.m_ultraGridControl.DisplayLayout.Override
            .SelectTypeRow = SelectType.None
            .SelectTypeCell = SelectType.Single
            .SelectTypeCol = SelectType.None
            .CellClickAction = CellClickAction.RowSelect
            .HeaderPlacement = HeaderPlacement.RepeatOnBreak
            .RowSelectors = Infragistics.Win.DefaultableBoolean.True
            .HeaderClickAction = HeaderClickAction.ExternalSortMulti
        End With

    End Sub

#End Region

#Region " Clear Grid Data Source When User Selects a Column "

    Public Property GridHeaderClickAction() As HeaderClickAction
        Get
            Return Me.m_ultraGridControl.DisplayLayout.Override.HeaderClickAction
        End Get
        Set(ByVal Value As HeaderClickAction)
            Me.m_ultraGridControl.DisplayLayout.Override.HeaderClickAction = Value
        End Set
    End Property

    Public Function DeleteSelectedRows(Optional ByVal promptBeforeDelete As Boolean = True) As Boolean

        ' A new manager is built for each call, so no delete state is kept between calls.
        Dim rowManager As New DeleteRowManager(Me.m_ultraGridControl)

        Return rowManager.DeleteSelectedRows(promptBeforeDelete)

    End Function

    Public Function UndeleteSelectedRows() As Boolean

        Dim rowManager As New DeleteRowManager(Me.m_ultraGridControl)

        ' Always passes True to the manager's undelete.
        Return rowManager.UndeleteSelectedRows(True)

    End Function

    Friend Function GetRowManager(ByVal row As UltraDataRow) As UniqueRowManager
        ' Nothing for a row not yet loaded; throws if Tag holds any other type.
        GetRowManager = CType(row.Tag, UniqueRowManager)
    End Function

#End Region

#Region " Search Methods "
    Public Sub Search(ByVal whichBand As ZenleMexBand, ByVal searchText As String, Optional ByVal forceRefresh As Boolean = False, Optional ByVal UpdateForSortOnly As Boolean = False)

        'Make sure we force a save before searching again.
        If whichBand.BandManager.ActionSet.AllowModify Then
            ' A band that allows modify cannot be searched while any band has unsaved changes,
            ' because the reload would drop them.
            If Me.HasChanges Then
                DisplayMessage.ShowMessage("Before searching, please save all changes.", MsgBoxStyle.Information, Nothing)
                RaiseEvent SearchCancelled()
                Exit Sub
            End If
        End If

        ' The grid caption is cleared before each search.
        Me.m_ultraGridControl.Text = String.Empty

        Dim args As New BeforeSearchEventArgs(whichBand, searchText, forceRefresh)

        ' Handlers may cancel, or may replace the band, text or refresh flag, since the values
        ' read from args are used from here on.
        RaiseEvent BeforeSearch(Me, args)

        If args.Cancel Then
            RaiseEvent SearchCancelled()
        Else

            ' A band outside the primary band's tree is ignored without raising SearchCancelled.
            If Me.PrimaryBand.GetAllChildBands.Contains(args.WhichBand) Then

                If Not args.WhichBand.ParentBand Is Nothing AndAlso args.WhichBand.ParentBand.SearchByChildBand = True Then

                    'When a parent band searches by child band it is searching on the 
                    'primary of the child band, but with a parent that is a child of 
                    'the parent (ex: when a physician group is searched it has all of the child physicians, and none of 
                    'these physicians is the parent.
                    'BUT, the parent band is refreshed here so that any child rows with the
                    'child tree control are updated.  This would be useful for a few things :
                    '1. If you do a large search on physician group, then limit by a single physician 
                    '2. If you perform a maintenance action on a physician then use the physician data form
                    '   group controller to search, ensuring that the data loaded here is now up to date after the
                    '   maintenance action.
                    'Boolean need to control Load_on_Demand clicking on a row when searched with wildcard:.. If UpdateForSortOnly = False
                    If UpdateForSortOnly = False Then

                        ' The parent band is searched first, and the child's pending saved-search
                        ' name moves to the parent and is cleared on the child.
                        args.WhichBand.ParentBand.Search(args.SearchText, args.ForceRefresh)
                        args.WhichBand.ParentBand.NextSavedSearchName = whichBand.NextSavedSearchName
                        whichBand.NextSavedSearchName = String.Empty
                    End If
                End If

                ' Only the band's own search result can cancel here; the parent search result is
                ' not checked.
                If Not whichBand.Search(args.SearchText, args.ForceRefresh) Then
                    RaiseEvent SearchCancelled()
                End If
            End If
        End If

    End Sub

#End Region

#Region " Misc "

    Public Shared ReadOnly Property IsRowManagerColumn(ByVal gridCol As UltraGridColumn) As Boolean
        Get
            Return (gridCol.Key = mc_ColumnKeyRowManager)
        End Get
    End Property

    Public Function GridRowDataSource(ByVal gridRow As UltraGridRow) As UltraDataRow
        Return CType(gridRow.ListObject, UltraDataRow)
    End Function

    ''' <summary>
    ''' Only acts when a cell is active, then commits every row in the grid's top-level row
    ''' collection, stopping at the first failure and reporting its 1-based row number.
    ''' </summary>
    Public Function CommitActiveCellEdit() As Boolean
        If Not Me.m_ultraGridControl.ActiveCell Is Nothing Then
            Dim eR As RowEnumerator = Me.m_ultraGridControl.Rows.GetEnumerator()
            Do While (eR.MoveNext)
                With eR.Current
                    Try
                        .Update()
                    Catch ex As System.Exception
                        DisplayMessage.ShowErrorForm(Me.ParentForm, New Exception("Unable to commit row " & (.Index + 1), ex), ExceptionMessageBoxSymbol.Error, "")
                        Return False
                    End Try
                End With
            Loop
        End If

        Return True
    End Function

#End Region

#Region " SearchTracking "


#End Region

#Region " Save Methods "
    ''' <summary>
    ''' Order matters: edits must be committed before HasChanges, and validation shows its messages
    ''' before any model is built.
    ''' </summary>
    Public Function SaveData() As Boolean Implements ICAIRSDataForm.SaveData
        If Not Me.CommitActiveCellEdit Then Return False
        If Not Me.HasChanges Then Return True

        If Me.HasIncompleteNewRecords(True) Then Return False
        If Me.HasMissingRequiredFields(True) Then Return False

        ' Building the model clears OneTimeSaveModel, so it is sent with this save only.
        Dim modelSave As Unique.Utilities.ModelState = Me.SaveData_InitializeModelStates

        ' When the search columns carry LogAction = False, the composite model also turns logging
        ' off.
        Dim logActionAtFirstBand As Boolean = Me.logActionFoundOnPrimayBand(Me.PrimaryBand.ParentRowSearchColumns)
        If logActionAtFirstBand Then modelSave.LogAction = False

        Dim modelReturn As Boolean = WinController.TransferControl(modelSave, Me.ParentForm, True)

        'used to remove workflow changes and set key and others stuff once 
        ' the data is successfully saved 
        Dim blnFor1stBand As Boolean

        ' Child models are walked in send order; at the first one with an exception the loop
        ' stops, so only the models before it have their changes accepted.
        For Each childModel As Unique.Utilities.ModelState In modelSave.ModelList

            If Not childModel.Exception Is Nothing Then
                Exit For
            End If

            Dim childBand As ZenleMexBand = Me.PrimaryBand.GetChildBandByActionKey(childModel.ActionKey)
            If childBand Is Nothing Then

            Else
                ' The band is matched by action key, and its DataSet changes for that action are
                ' accepted so a later HasChanges will not count them again.
                childBand.AcceptChangesInDatasetByAction(childModel.ActionKey)

                'used to remove workflow changes and set key and others stuff 
                ' once the data is successfully saved 
                'No Need to clear workflow changes from child band if childband datsource updated
                If childModel.ActionKey = childBand.Actions.FullSaveActionKey OrElse childModel.ActionKey = childBand.Actions.DeleteActionKey Then
                    blnFor1stBand = True
                End If

            End If

        Next

        ' Runs whether or not the transfer succeeded, with both the model and the result.
        Me.OnAfterSaveData(modelSave, modelReturn)

        If modelReturn Then
            RaiseEvent DataSaved()

            'Always reload the band upon save.
            ReloadData()

        End If

        Return modelReturn

    End Function
    ''' <summary>
    ''' A band that allows full save sends its whole change set once, during the Modified pass.
    ''' Other bands split the set by row state, each gated by its own permission. For example, 2
    ''' modified and 1 added row give a modify model with 2 rows and an add model with 1, while the
    ''' Deleted pass gets Nothing from GetChanges and adds nothing.
    ''' </summary>
    Private Sub SaveData_AddModelForBand(ByVal thisBand As ZenleMexBand, ByVal modelMain As Unique.Utilities.ModelState, ByVal stateToAdd As DataRowState)

        ' Bands that were never loaded have no initial model and never take part in a save.
        If thisBand.InitialModelState Is Nothing Then Exit Sub

        If Not thisBand.BandDataSet.HasChanges Then Exit Sub
        Dim dsChanges As DataSet = thisBand.BandDataSet.GetChanges

        If dsChanges Is Nothing Then Exit Sub

        If thisBand.Actions.AllowFullSaveAction Then
            If stateToAdd = DataRowState.Modified Then
                SaveData_AddModelForBand_DoAdd(modelMain, thisBand, thisBand.Actions.FullSaveActionKey, dsChanges)
            End If
        Else
            If stateToAdd = DataRowState.Deleted Then
                If thisBand.Actions.AllowDelete Then
                    SaveData_AddModelForBand_DoAdd(modelMain, thisBand, _
                                                                thisBand.Actions.DeleteActionKey, _
                                                                dsChanges.GetChanges(DataRowState.Deleted))
                End If
            End If

            If stateToAdd = DataRowState.Modified Then
                If thisBand.Actions.AllowModify Then
                    SaveData_AddModelForBand_DoAdd(modelMain, thisBand, _
                                                                thisBand.Actions.ModifyActionKey, _
                                                                dsChanges.GetChanges(DataRowState.Modified))
                End If
            End If

            If stateToAdd = DataRowState.Added Then
                If thisBand.Actions.AllowAddNew Then
                    SaveData_AddModelForBand_DoAdd(modelMain, thisBand, _
                                                                thisBand.Actions.AddActionKey, _
                                                                dsChanges.GetChanges(DataRowState.Added))
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the first table is checked for rows; Nothing or an empty table adds no model.
    ''' </summary>
    Private Sub SaveData_AddModelForBand_DoAdd(ByVal modelMain As Unique.Utilities.ModelState, ByVal thisBand As ZenleMexBand, ByVal actionKey As String, ByVal dsChanges As Data.DataSet)

        If dsChanges Is Nothing Then Exit Sub
        If dsChanges.Tables(0).Rows.Count = 0 Then Exit Sub

        ' Copies drop-down values from the grid into the change set before it is sent.
        UltraGridHelper.PopulateMissingDropDownValuesFromUltraGridToDataSet(dsChanges, Me.UltraGridRef)

        Dim model As New Unique.Utilities.ModelState(actionKey)
        model.HashTable.Add("DataSet", dsChanges)

        ' A display key from the band's load carries over to the save model so the save can
        ' identify the same data block.
        If thisBand.InitialModelState.HashTable.Contains("LoadOnDemand_DisplayKeyForSave") Then
            Dim displayKeyForSave As Object = thisBand.InitialModelState.HashTable("LoadOnDemand_DisplayKeyForSave")
            model.HashTable.Add("LoadOnDemand_DisplayKeyForSave", displayKeyForSave)
        End If

        OnSaveDataAfterCreateChildModelState(model)

        modelMain.ModelList.Add(model)

    End Sub

    Private Sub OnSaveDataAfterCreateChildModelState(ByVal p_modelState As Unique.Utilities.ModelState)
        RaiseEvent SaveDataAfterCreateChildModelState(Me, New Unique.Utilities.ModelEventArgs(p_modelState))
    End Sub

    ''' <summary>
    ''' Modified rows for all bands go first, then added rows in band order, then deleted rows in
    ''' reverse band order, so a band later in the list has its deletes sent before bands earlier in
    ''' it.
    ''' </summary>
    Private Function SaveData_InitializeModelStates() As Unique.Utilities.ModelState

        Dim model As New Unique.Utilities.ModelState("Maintenance.PerformMultipleActions")
        ' This flag goes with the composite model on every call.
        model.HashTable.Add("ThrowErrorForAllActions", True)

        Dim allChildBands As List(Of ZenleMexBand) = Me.PrimaryBand.GetAllChildBands

        'Add the modify actions
        Dim currentBand As ZenleMexBand
        For Each currentBand In allChildBands
            Me.SaveData_AddModelForBand(currentBand, model, DataRowState.Modified)
        Next

        'Add the add actions
        For Each currentBand In allChildBands
            Me.SaveData_AddModelForBand(currentBand, model, DataRowState.Added)
        Next

        'Add the delete actions
        For i As Int32 = allChildBands.Count - 1 To 0 Step -1
            currentBand = allChildBands(i)
            Me.SaveData_AddModelForBand(currentBand, model, DataRowState.Deleted)
        Next

        'Custom ModelState to add last
        If Not Me.OneTimeSaveModel Is Nothing Then
            ' Added after all band models and then cleared, so HasChanges stops counting it.
            model.ModelList.Add(Me.OneTimeSaveModel)
            Me.OneTimeSaveModel = Nothing
        End If

        Return model
    End Function

    ''' <summary>
    ''' True only when some item keyed "LogAction" has a value that converts to False; a value that
    ''' cannot convert to Boolean makes CBool throw.
    ''' </summary>
    Private Function logActionFoundOnPrimayBand(ByVal lst As List(Of Unique.Utilities.UniqueModelStateItem)) As Boolean
        For Each modelItem As Unique.Utilities.UniqueModelStateItem In lst
            If modelItem.KeyInModelState = "LogAction" Then
                If Not modelItem.ValueInModelState Is Nothing AndAlso CBool(modelItem.ValueInModelState) = False Then
                    Return True
                End If
            End If
        Next

        Return False
    End Function

#End Region

#Region " Cell Data Requested "

    Private Sub m_UltraData_CellDataRequested(sender As Object, e As CellDataRequestedEventArgs) Handles m_UltraData.CellDataRequested
        ManageCellDataRequested(e)
    End Sub

    Private Sub ManageCellDataRequested(e As Infragistics.Win.UltraWinDataSource.CellDataRequestedEventArgs)
        ' CacheData is turned off, so the grid asks again each time and every value comes from the
        ' row's current state.
        e.CacheData = False

        If Me.IsRowInitialized(e.Row) Then
            ManageCellDataRequested_ReturnLoadedData(e)
            Return
        End If

        ' An unloaded row starts a fetch of its whole block.
        ManageCellDataRequested_LoadData(e)
    End Sub

    Private Sub ManageCellDataRequested_LoadData(e As Infragistics.Win.UltraWinDataSource.CellDataRequestedEventArgs)
        ManageCellDataRequested_LoadData(e.Row, False)
    End Sub

    ''' <summary>
    ''' The flag blocks re-entry while a block is loading, since filling rows can raise
    ''' CellDataRequested again.
    ''' </summary>
    Friend Sub ManageCellDataRequested_LoadData(row As UltraDataRow, useBulkLoad As Boolean)
        If m_loadingFromCellDataRequest Then Exit Sub
        Dim multiBandLoaded As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand = Nothing

        Try

            m_loadingFromCellDataRequest = True

            RaiseEvent BeforeDataBlockLoaded()
            ' The band is found by the data-source band key; if none matches,
            ' LoadData_FetchFromSource throws and the handler below deals with it.
            multiBandLoaded = Me.PrimaryBand.GetChildBandByKey(row.Band.Key)

            Dim result As FetchResult = Me.LoadData_FetchFromSource(row, multiBandLoaded, useBulkLoad, Nothing)

            Me.ManageCellDataRequested_LoadData_AfterDataLoaded(result.ModelChild, multiBandLoaded, result.RowToLoad, result.ParentManager)

            ' After loading, the requested row must have its manager; if it is still bare while
            ' its collection has rows, the throw goes to the handler.
            If Not Me.IsRowInitialized(row) Then
                If row.ParentCollection.Count > 0 Then
                    Throw New System.Exception("Expected data was not loaded for the requested row.")
                End If
            End If

            ' The no-results notice needs an empty first table, a search text, and a table not
            ' named "PortDetail".
            If result.DataSet.Tables(0).Rows.Count = 0 AndAlso multiBandLoaded.SearchText <> String.Empty AndAlso multiBandLoaded.PrimaryDataTable.TableName <> "PortDetail".ToString Then
                Dim msgAsync As New DisplayMessageAsync
                msgAsync.ShowMessage(Nothing, "No results found that match the search criteria.", "No Results Found", ExceptionMessageBoxSymbol.None, ExceptionMessageBoxButtons.OK, 100)
            End If

        Catch ex As System.Exception
            Me.ManageCellDataRequested_LoadData_HandleException(ex, multiBandLoaded, row, Me.m_suppressLoadDataErrorMessages)
        Finally
            ' Runs on success and failure: the flag is cleared, m_trySearchAgain is set, and
            ' AfterDataBlockLoaded is raised with the band, which may be Nothing.
            m_loadingFromCellDataRequest = False

            m_trySearchAgain = True

            Try
                ' Notify listeners so that secondary data sources can be bound once the data block is loaded
                Dim args As New AfterDataBlockLoadedEventArgs
                args.UniqueBand = multiBandLoaded
                RaiseEvent AfterDataBlockLoaded(Me, args)
            Catch ex As System.Exception
                ' Errors thrown by AfterDataBlockLoaded handlers go to the same handler instead of
                ' escaping the finally block.
                Me.ManageCellDataRequested_LoadData_HandleException(ex, multiBandLoaded, row, Me.m_suppressLoadDataErrorMessages)
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Finds the parent row manager, aligns the start index to a block boundary, builds and runs
    ''' the fetch model, then records any block sizes the model returns.
    ''' </summary>
    Friend Function LoadData_FetchFromSource(row As UltraDataRow, thisBand As ZenleMexBand, useBulkLoad As Boolean, parentManager As UniqueRowManager) As FetchResult

        If (thisBand Is Nothing) Then Throw New System.NullReferenceException("The child band, " & row.Band.Key & ", does not exist in the source data.")

        Dim retVal As New FetchResult

        If parentManager Is Nothing Then
            Dim parentRow As UltraDataRow = row.ParentRow
            ' A top-level row has no parent, so ParentManager stays Nothing.
            If Not parentRow Is Nothing Then retVal.ParentManager = Me.GetRowManager(parentRow)
        Else
            retVal.ParentManager = parentManager
        End If

        Dim LoadOnDemandBlockSize As Integer = thisBand.LoadOnDemandBlockSize
        Dim indexToStartLoad As Integer = row.Index

        ' Loads start at a block boundary: with block size 50 and row index 73, 73 Mod 50 = 23, so
        ' loading starts at index 50 and RowToLoad is row 50; at index 100 the remainder is 0 and
        ' the row itself starts the block.
        If LoadOnDemandBlockSize > 0 Then
            'How many rows would we load if we loaded in blocks of LoadOnDemandBlockSize?
            Dim modBlockSize As Integer = indexToStartLoad Mod LoadOnDemandBlockSize

            If modBlockSize = 0 Then
                'If this perfectly matches a block size then only load that row (since we know
                'rows below this one have already been loaded.
                retVal.RowToLoad = row
            Else
                'If not, then assume the rows below it are already loaded and load the proper block
                indexToStartLoad = indexToStartLoad - modBlockSize
                retVal.RowToLoad = row.ParentCollection.Item(indexToStartLoad)
            End If
        Else
            ' A block size of zero or less means no alignment, so the fetch starts at the
            ' requested row.
            retVal.RowToLoad = row
        End If


        ' The model is built from the aligned start index, so the fetched block always begins at
        ' the boundary.
        retVal.ModelChild = Me.ManageCellDataRequested_LoadData_BuildModel(thisBand, indexToStartLoad, retVal.ParentManager, useBulkLoad)

        Try
            ' A custom load delegate, when set, replaces the standard TransferControl call.
            If m_customLoadDelegate Is Nothing Then
                WinController.TransferControl(retVal.ModelChild)
            Else
                m_customLoadDelegate.Invoke(retVal.ModelChild)
            End If
        Finally
        End Try

        ' The returned block size is stored on the band and used for later loads.
        If retVal.ModelChild.HashTable.Contains("LoadOnDemand_BlockSize") Then
            thisBand.LoadOnDemandBlockSize = CInt(retVal.ModelChild.HashTable("LoadOnDemand_BlockSize"))
        End If

        ' An override applies only to this block; the band's stored size stays as it was.
        If retVal.ModelChild.HashTable.Contains("LoadOnDemand_BlockSizeOverwrite") Then
            retVal.ThisBlockSize = CInt(retVal.ModelChild.HashTable("LoadOnDemand_BlockSizeOverwrite"))
        Else
            retVal.ThisBlockSize = thisBand.LoadOnDemandBlockSize
        End If

        Return retVal
    End Function

#End Region
End Class

End Namespace
