' Pairs an editable grid of associations between the current customer code (SearchGuid) and
' configured items (grdAssigned, run by the base form's tree controller) with a search grid of
' candidate configured items (grdAvailable, run by m_treeConfiguredItems). Four checkbox options
' are kept as Booleans in one settings file: three of them rebuild the candidate filter and reload
' the search grid, and the related-historical option offers to save pending edits and then reloads
' only the primary data. Each time the primary list finishes loading, the candidate search runs
' too, unless the ReloadPrimaryDataOnly flag suppresses it. Double-clicking a candidate copies its
' fields into a new row at the top of the assigned grid, and m_hsAdded refuses the same candidate
' twice per search load.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.Storage.SimpleSetting
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CoreBase

Public Class FrmCustomerCodeEnhancedConfiguredItemAssoc

    ''' <summary>
    ''' Setting keys used both to load and to save each checkbox value in mc_searchConfigFile; each
    ''' key is paired with exactly one checkbox in InitializeSearchOptions.
    ''' </summary>
    Private Class CustomKeys
        Public Const SearchShowUnassociatedOnly As String = "SearchShowUnassociatedOnly"
        Public Const SearchShowNumbersOnly As String = "SearchShowNumbersOnly"
        Public Const SearchShowHistoricalData As String = "SearchShowHistoricalData"
        Public Const RelatedShowHistoricalData As String = "RelatedShowHistoricalData"
    End Class

    ''' <summary>
    ''' The base form receives the action set built by CreateActionSet, and the grid and search
    ''' controls are handed to it after InitializeComponent has created them.
    ''' </summary>
    Public Sub New()
        MyBase.New(CreateActionSet(), False, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        GridControl1 = Me.grdAssigned
        GridSearchControl1 = Me.srchAssigned

        ' hide the banner.
        Me.srchAssigned.BannerLabel.Visible = False

        FormLayoutVersion = 1

        FormLayoutUltraDockManager = UltraDockManager1

        ' Must run after InitializeComponent, because it sets the checkboxes and attaches their
        ' handlers.
        InitializeSearchOptions()

    End Sub

    ''' <summary>
    ''' Builds the action set for the assigned grid. FullSaveActionKey is set to the modify key, so
    ''' a full save goes through the same action as a modification.
    ''' </summary>
    Private Shared Function CreateActionSet() As UniqueActionSet
        Dim rtnv As New UniqueActionSet(New Unique.CAIRS.Common.Actions.CustomerCodeRelatedNumber(), "Related Configured Items")
        rtnv.FullSaveActionKey = rtnv.ModifyActionKey
        Return rtnv
    End Function

    ''' <summary>
    ''' One file holds all four options; loading and every per-option save open it by this name.
    ''' </summary>
    Private Const mc_searchConfigFile As String = "EnhancedCustomerCodeSearch.bin"

    ''' <summary>
    ''' One-shot flag. UpdateRelatedShowHistorical sets it just before ReloadData, and
    ''' LoadList_AfterDataLoaded clears it the next time primary data arrives.
    ''' </summary>
    Private Property ReloadPrimaryDataOnly As Boolean

    ''' <summary>
    ''' Normally refreshes the candidate search and then defers to the base. When the one-shot flag
    ''' is set, it clears the flag and returns True at once, so the candidate grid keeps its rows
    ''' and the base after-load step is skipped for that load.
    ''' </summary>
    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean
        If ReloadPrimaryDataOnly Then
            ReloadPrimaryDataOnly = False
            Return True
        End If
        LoadConfiguredItemsAsync()
        Return MyBase.LoadList_AfterDataLoaded()
    End Function


#Region " Search Options "

    Private Sub InitializeSearchOptions()
        ' A single settings manager serves all four reads and is disposed by the Using block once
        ' the checkboxes are initialised.
        Using objStorage As New SimpleSettingManager(Of Boolean)(False, mc_searchConfigFile)
            '  first assign the to avoid the CheckedChanged event being fired for onload 
            '  the method sets the checkbox programatically
            SearchOptionShowUnassociatedOnly = InitializeSearchOptions_InitValue(objStorage, CustomKeys.SearchShowUnassociatedOnly, chkSearchShowUnassociatedOnly, New EventHandler(AddressOf SearchOptionShowUnassociatedOnly_CheckedChanged))
            SearchOptionShowNumbersOnly = InitializeSearchOptions_InitValue(objStorage, CustomKeys.SearchShowNumbersOnly, chkSearchShowNumbersOnly, New EventHandler(AddressOf SearchOptionShowNumbersOnly_CheckedChanged))
            SearchOptionShowHistorical = InitializeSearchOptions_InitValue(objStorage, CustomKeys.SearchShowHistoricalData, chkSearchShowHistoricalData, New EventHandler(AddressOf SearchOptionShowHistorical_CheckedChanged))

            ' Uses the same file and pattern as the search options, but its handler reloads the
            ' primary data instead of the candidate search.
            RelatedOptionShowHistorical = InitializeSearchOptions_InitValue(objStorage, CustomKeys.RelatedShowHistoricalData, chkRelatedShowHistoricalData, New EventHandler(AddressOf RelatedOptionShowUnassociatedOnly_CheckedChanged))

        End Using

    End Sub

    ''' <summary>
    ''' Returning the loaded value lets the caller set the matching property, so each property and
    ''' its checkbox start out equal. UpdateRelatedShowHistorical depends on that equality for its
    ''' no-change check.
    ''' </summary>
    Private Function InitializeSearchOptions_InitValue(ByVal objStorage As SimpleSettingManager(Of Boolean),
                                                       ByVal Key As String,
                                                       ByVal chk As CheckBox,
                                                       ByVal handler As EventHandler) As Boolean
        Dim rtnv As Boolean = objStorage.LoadSetting(Key)
        chk.Checked = rtnv
        AddHandler chk.CheckedChanged, handler
        Return rtnv
    End Function

    ''' <summary>
    ''' Reads the checkbox and writes it under the key with a fresh settings manager for each call.
    ''' It returns the value so the caller can store it in the matching property.
    ''' </summary>
    Private Function UpdateSearchOption(ByVal key As String, ByVal chk As CheckBox) As Boolean
        Dim rtnv As Boolean = chk.Checked
        Using objStorage As New SimpleSettingManager(Of Boolean)(False, mc_searchConfigFile)
            objStorage.SaveSetting(key, rtnv)
        End Using
        Return rtnv
    End Function

    Public Property SearchOptionShowNumbersOnly As Boolean

    ''' <summary>
    ''' The property is updated before LoadConfiguredItemsAsync runs, because that method reads the
    ''' property to build the filter.
    ''' </summary>
    Friend Sub UpdateSearchShowNumbersOnly()
        SearchOptionShowNumbersOnly = UpdateSearchOption(CustomKeys.SearchShowNumbersOnly, Me.chkSearchShowNumbersOnly)
        Me.LoadConfiguredItemsAsync()
    End Sub

    Private Sub SearchOptionShowNumbersOnly_CheckedChanged(sender As Object, e As EventArgs)
        Me.UpdateSearchShowNumbersOnly()
    End Sub

    Public Property SearchOptionShowUnassociatedOnly As Boolean

    ''' <summary>
    ''' Same persist-then-reload sequence as UpdateSearchShowNumbersOnly, here for the
    ''' unassociated-only filter.
    ''' </summary>
    Friend Sub UpdateSearchShowUnassociatedOnly()
        SearchOptionShowUnassociatedOnly = UpdateSearchOption(CustomKeys.SearchShowUnassociatedOnly, Me.chkSearchShowUnassociatedOnly)
        Me.LoadConfiguredItemsAsync()
    End Sub

    Private Sub SearchOptionShowUnassociatedOnly_CheckedChanged(sender As Object, e As EventArgs)
        Me.UpdateSearchShowUnassociatedOnly()
    End Sub


    Public Property SearchOptionShowHistorical As Boolean

    ''' <summary>
    ''' Same sequence again; the stored value decides whether the AssignedEndTime date filter is
    ''' added.
    ''' </summary>
    Friend Sub UpdateSearchShowHistorical()
        SearchOptionShowHistorical = UpdateSearchOption(CustomKeys.SearchShowHistoricalData, Me.chkSearchShowHistoricalData)
        Me.LoadConfiguredItemsAsync()
    End Sub

    Private Sub SearchOptionShowHistorical_CheckedChanged(sender As Object, e As EventArgs)
        Me.UpdateSearchShowHistorical()
    End Sub

    Public Property RelatedOptionShowHistorical As Boolean

    ''' <summary>
    ''' Changing this option reloads the assigned grid, so pending edits are handled first. Yes
    ''' saves and reloads only if SaveData succeeds, No discards the edits, and Cancel abandons the
    ''' change. If the change is abandoned, the checkbox is put back to the stored value.
    ''' </summary>
    Friend Sub UpdateRelatedShowHistorical()

        '  if the value is the same exit
        If Me.RelatedOptionShowHistorical = Me.chkRelatedShowHistoricalData.Checked Then Exit Sub  'exit because the change is the same.
        ' With no pending edits, the code skips the prompt and goes straight to persisting and
        ' reloading.
        If Me.HasChanges Then
            Dim blnReload As Boolean = True
            Select Case DisplayMessage.ShowMessage("Save changes before reloading?", MsgBoxStyle.YesNoCancel, "Save Confirmation")
                Case MsgBoxResult.Yes
                    'save changes
                    If Not Me.SaveData Then blnReload = False

                Case MsgBoxResult.No
                    'let changes be discarded

                Case MsgBoxResult.Cancel
                    blnReload = False
            End Select

            ' Setting Checked back raises CheckedChanged again and re-enters this method. That
            ' call then stops at the equality check above, so nothing is saved or reloaded.
            If Not blnReload Then  ' if not reloading toggle back
                Me.chkRelatedShowHistoricalData.Checked = Me.RelatedOptionShowHistorical
                Exit Sub
            End If
        End If

        ' The new value is persisted and stored only after the save question is settled. An
        ' abandoned change therefore leaves the settings file untouched.
        Me.RelatedOptionShowHistorical = UpdateSearchOption(CustomKeys.RelatedShowHistoricalData, chkRelatedShowHistoricalData)

        ' Without this flag, LoadList_AfterDataLoaded would also rebuild the candidate search,
        ' which does not depend on this option.
        Me.ReloadPrimaryDataOnly = True
        Me.ReloadData()
    End Sub

    Private Sub RelatedOptionShowUnassociatedOnly_CheckedChanged(sender As Object, e As EventArgs)
        Me.UpdateRelatedShowHistorical()
    End Sub

#End Region

#Region " Assigned configured items "

    ''' <summary>
    ''' Lets users add rows to the primary band, turns on per-cell dropdowns, and subscribes the
    ''' form to save, cell-update, double-click and child-model-creation events of the primary
    ''' controller.
    ''' </summary>
    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As UniqueGridTreeController, ByVal p_actionSet As UniqueActionSet)
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)

        treeController.PrimaryBand.AllowAddNewOption = AllowAddNew.Yes
        treeController.ManageDropdownsPerCell = True
        AddHandler treeController.AfterSaveData, AddressOf TreeController_AfterSaveData
        AddHandler treeController.BeforeCellDataUpdated, AddressOf TreeController_BeforeCellDataUpdated
        AddHandler treeController.DoubleClickRow, AddressOf TreeController_DoubleClickRow
        AddHandler treeController.SaveDataAfterCreateChildModelState, AddressOf TreeController_SaveDataAfterCreateChildModelState
    End Sub

    ''' <summary>
    ''' Detaches the form's handlers from the primary controller before the base disposes it. It
    ''' exits early when no controller exists.
    ''' </summary>
    Protected Overrides Sub BeforeDisposeTreeController()
        MyBase.BeforeDisposeTreeController()
        If Me.TreeController Is Nothing Then Exit Sub
        RemoveHandler Me.TreeController.AfterSaveData, AddressOf Me.TreeController_AfterSaveData
        RemoveHandler Me.TreeController.BeforeCellDataUpdated, AddressOf Me.TreeController_BeforeCellDataUpdated
        RemoveHandler Me.TreeController.DoubleClickRow, AddressOf TreeController_DoubleClickRow
    End Sub

    ''' <summary>
    ''' Every child model state created during a save gets the current customer code GUID, so each
    ''' new association row is tied to the customer code being edited.
    ''' </summary>
    Private Sub TreeController_SaveDataAfterCreateChildModelState(ByVal sender As Object, ByVal e As ModelEventArgs)
        e.ModelState.HashTable(Schema.CustomerCodeBilledAssignmentAssoc.Fields.CustomerCodeGUID.ToString()) = Me.SearchGuid
    End Sub

    ''' <summary>
    ''' On a failed save, looks for the first model state that carries a record under
    ''' "DTORecordDataException" and offers to narrow the candidate pane to that record's configured
    ''' item. The loop stops at that first match whatever the user answers.
    ''' </summary>
    Private Sub TreeController_AfterSaveData(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterSaveDataEventArgs)
        If e.IsSuccessful Then Exit Sub

        Dim rowError As ModelState
        For Each model As Object In e.ModelData.ModelList
            rowError = CType(model, ModelState)
            If rowError.HashTable.Contains("DTORecordDataException") Then
                Dim dto As Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic = CType(rowError.HashTable("DTORecordDataException"), Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc.DTOBasic)
                If DisplayMessage.ShowMessage("Show the record related to this error in the Configured Item Search Pane?", MsgBoxStyle.YesNo, Nothing) _
                    = MsgBoxResult.Yes Then
                    ' The GUID overload replaces every option-based filter with a single equality
                    ' on BilledAssignmentGUID.
                    Me.LoadConfiguredItemsAsync(GuidHelper.ObjectToGuid(dto.BilledAssignmentGUID))
                End If
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Only updates to the Billing_End_Date column go through the shared UltraGridHelper routine;
    ''' other columns update unchanged.
    ''' </summary>
    Private Sub TreeController_BeforeCellDataUpdated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs)
        If e.Column.Key = Schema.CustomerCodeBilledAssignmentAssoc.Fields.Billing_End_Date.ToString() Then
            CAIRS.ControlUtilities.WinGridUtility.UltraGridHelper.AppendEndOfDayTimeBeforeUpdate(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Opens the configured-item form for the row's BilledAssignmentGUID. The form is disposed here
    ''' only when ShowForm returns False.
    ''' </summary>
    Private Sub TreeController_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs)
        Dim billedAssignmentGuid As System.Guid = CType(e.RowManager("BilledAssignmentGUID"), System.Guid)
        Dim model As New FrmConfiguredItemAccountEquipmentMain(Nothing, Nothing)
        If Not model.ShowForm(billedAssignmentGuid) Then model.Dispose()
    End Sub
#End Region

#Region " Search Configured Items "

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below stay bound when a reload assigns a new
    ''' controller instance.
    ''' </summary>
    Private WithEvents m_treeConfiguredItems As UniqueGridTreeController
    ''' <summary>
    ''' GUIDs of candidates already added since the last search load. It is recreated on every load,
    ''' so an item can be added again after a reload.
    ''' </summary>
    Private m_hsAdded As HashSet(Of System.Guid)

    ''' <summary>
    ''' Rebuilds the candidate controller from scratch on every call: the old one is disposed and a
    ''' new one is created on grdAvailable with the search list action. A non-empty GUID yields a
    ''' single equality filter. Otherwise the options are combined under a top-level And group.
    ''' </summary>
    Private Sub LoadConfiguredItemsAsync(ByVal billedAssignmentGuid As System.Guid)
        m_hsAdded = New HashSet(Of System.Guid)

        ObjectHelper.DisposeExistingObject(m_treeConfiguredItems)
        m_treeConfiguredItems = Nothing

        Dim actionSet = New UniqueActionSet("BillingCustomerCode.LIST.CustomerBilledAssignmentSearch",
                                            Nothing, Nothing, Nothing, Nothing, "Configured Item")
        Me.m_treeConfiguredItems = New UniqueGridTreeController(Me.grdAvailable.UltraGrid, actionSet)

        Dim objView As New Schema.View.CustomerCodeEnhancedBilledAssignmentSearch
        Dim groupSearch As New Search.Group(Search.SearchOperator.And)

        ' Example: with unassociated-only on, numbers-only off and historical off, the filter is
        ' the IsNull search on CurrentRelatedGUID, And one of nine NumberTypeCode values, And
        ' AssignedEndTime null-or-current.
        If billedAssignmentGuid <> System.Guid.Empty Then
            groupSearch.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.BilledAssignmentGUID, False),
                                         "=", billedAssignmentGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
        Else
            If SearchOptionShowUnassociatedOnly Then
                groupSearch.AddItemToSearch(Search.Item.NewIsNullSearch(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.CurrentRelatedGUID, False), True))
            End If
            ' Numbers-only restricts NumberTypeCode to 12. Otherwise an Or group accepts any of
            ' the nine codes listed, 12 among them.
            If SearchOptionShowNumbersOnly Then
                groupSearch.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.NumberTypeCode, False), "=", CByte(12), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
            Else
                Dim minorSearchGroup As New Search.Group(Search.SearchOperator.Or)
                minorSearchGroup.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.NumberTypeCode, False), "=", CByte(12), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                minorSearchGroup.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.NumberTypeCode, False), "=", CByte(1), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                minorSearchGroup.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.NumberTypeCode, False), "=", CByte(2), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                minorSearchGroup.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.NumberTypeCode, False), "=", CByte(11), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                minorSearchGroup.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.NumberTypeCode, False), "=", CByte(14), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                minorSearchGroup.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.NumberTypeCode, False), "=", CByte(16), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                minorSearchGroup.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.NumberTypeCode, False), "=", CByte(18), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                minorSearchGroup.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.NumberTypeCode, False), "=", CByte(19), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                minorSearchGroup.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.NumberTypeCode, False), "=", CByte(17), DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                groupSearch.AddGroupToSearch(minorSearchGroup)
            End If
            ' Unless historical rows are shown, a nested Or group keeps rows whose AssignedEndTime
            ' passes the IsNull search or falls on or after today's date (Date.Now.Date, local
            ' midnight).
            If Not SearchOptionShowHistorical Then
                Dim startDtGroup = groupSearch.AddGroupToSearch(New Search.Group(Search.SearchOperator.And))
                Dim assignStartOrEndGroup = startDtGroup.AddGroupToSearch(New Search.Group(Search.SearchOperator.Or))
                assignStartOrEndGroup.AddItemToSearch(Search.Item.NewIsNullSearch(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.AssignedEndTime, False), True))
                assignStartOrEndGroup.AddItemToSearch(New Search.Item(objView.Fn(Schema.View.CustomerCodeEnhancedBilledAssignmentSearch.Fields.AssignedEndTime, False), ">=", Date.Now.Date, DbType.Date, "", Search.SimpleSqlFunctionType.None))
            End If
        End If
        ' Stays disabled until AfterDataLoaded re-enables it and binds it to the new controller.
        Me.srchAvailable.Enabled = False

        Dim objModelData = New List(Of UniqueModelStateItem)
        ' The whole filter reaches the controller as one constant model item under the key
        ' "SearchController_SearchGroup".
        objModelData.Add(UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", groupSearch))
        Me.m_treeConfiguredItems.LoadDataAsync(objModelData)

    End Sub

    ''' <summary>
    ''' Passing Guid.Empty selects the option-driven filter branch.
    ''' </summary>
    Private Sub LoadConfiguredItemsAsync()
        Me.LoadConfiguredItemsAsync(Guid.Empty)
    End Sub

    ''' <summary>
    ''' Rebinding with InitControl is needed because each load creates a new controller instance.
    ''' </summary>
    Private Sub m_treeConfiguredItems_AfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs) _
            Handles m_treeConfiguredItems.AfterDataLoaded
        Me.srchAvailable.Enabled = True
        Me.srchAvailable.InitControl(Me.m_treeConfiguredItems, False)
    End Sub

#End Region

    ''' <summary>
    ''' Adds the double-clicked candidate as a new association row. This needs the primary data to
    ''' be loaded, and the same candidate is refused twice within one search load.
    ''' </summary>
    Private Sub m_treeConfiguredItems_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeConfiguredItems.DoubleClickRow

        If Not Me.TreeController.IsDataInitialized Then
            DisplayMessage.Show("The related numbers data is not loaded.  This data must load before associating unassigned numbers.")
            Exit Sub
        End If

        Dim sourceRow As DataRow = e.RowManager.RelatedDataRow
        Dim dataRowGuid As Guid = GuidHelper.ObjectToGuid(sourceRow("GUID"))
        ' HashSet.Add returns False when the GUID is already present, which is what detects the
        ' duplicate.
        If Not Me.m_hsAdded.Add(dataRowGuid) Then
            DisplayMessage.Show("This item has already been added.", "Duplicate record")
            Exit Sub
        End If

        Dim objView As New Schema.View.CustomerCodeBilledAssignmentAssocEditView
        Dim newRow = Me.TreeController.AddRowOnTop()
        If newRow Is Nothing Then Exit Sub
        ' The new association row is keyed to the customer code being edited.
        newRow.UpdateFieldIfFound(objView.Fn(Schema.View.CustomerCodeBilledAssignmentAssocEditView.Fields.CustomerCodeGUID, False), Me.SearchGuid)

        ' Copies source columns into the new row by name. The source "GUID" column becomes
        ' BilledAssignmentGUID, the source's own CustomerCodeGUID, BilledAssignmentGUID and
        ' Billing_Start_Date columns are skipped, and every other column is copied under its own
        ' name.
        For Each column As System.Data.DataColumn In sourceRow.Table.Columns
            If column.ColumnName = "GUID" Then
                newRow.UpdateFieldIfFound(objView.Fn(Schema.View.CustomerCodeBilledAssignmentAssocEditView.Fields.BilledAssignmentGUID, False), sourceRow(column))
            ElseIf column.ColumnName = objView.Fn(Schema.View.CustomerCodeBilledAssignmentAssocEditView.Fields.CustomerCodeGUID, False) Then
                'ignore key
            ElseIf column.ColumnName = objView.Fn(Schema.View.CustomerCodeBilledAssignmentAssocEditView.Fields.BilledAssignmentGUID, False) Then
                'skip over the assignment id because this is used as the base record key when dealing with related items.
            ElseIf column.ColumnName = objView.Fn(Schema.View.CustomerCodeBilledAssignmentAssocEditView.Fields.Billing_Start_Date, False) Then
                'skip over the assign date because it throws a time error on the add a related number.
            Else
                newRow.UpdateFieldIfFound(column.ColumnName, sourceRow(column))
            End If
        Next

        ' Because AddRowOnTop placed the new row first, row 0 is taken to be that row, and it is
        ' scrolled into view and made active.
        newRow.FinalizeAdd(True)
        Dim newGridRow As UltraGridRow = Me.grdAssigned.UltraGrid.Rows(0)
        Me.grdAssigned.UltraGrid.ActiveRowScrollRegion.ScrollRowIntoView(newGridRow)
        Me.grdAssigned.UltraGrid.ActiveRow = newGridRow

    End Sub
End Class
