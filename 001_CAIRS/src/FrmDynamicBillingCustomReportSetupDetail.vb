' Backs a detail form for a dynamic billing report with three linked grids: file-name elements,
' report sections, and the elements of whichever section is active. File info and sections load
' straight into their tree controllers for the current record. Elements are fetched per section
' and cached by section GUID in m_dictElement, and the active section row decides which cached
' dataset the element grid shows. Saving runs file info, then sections, then elements, stopping at
' the first failure. Closing the form unhooks every handler and destroys the controllers and
' cached models.
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.DTO.Table
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DTO.Transfer

Public Class FrmDynamicBillingCustomReportSetupDetail
    Inherits FrmGenericEditDetails

    'treeFileInfo
    Private m_treeFileInfo As ControlUtilities.GridTreeController.UniqueGridTreeController
    'tree Section
    Private m_treeSection As UniqueGridTreeController
    ''' <summary>
    ''' Last section row seen active, compared by reference so that moving between cells of the same
    ''' row does not reload elements.
    ''' </summary>
    Private m_selectedSectionRow As UniqueRowManager
    ''' <summary>
    ''' Section DTO read from the active row; its data source is copied into element list and
    ''' dropdown requests so the server can shape results for that section.
    ''' </summary>
    Private m_selectedSectionDTO As Unique.DTO.Table.DynamicBillingCustomReportSection.DTOBasic

    'tree Element
    Private m_dictElement As Dictionary(Of Guid, Unique.Utilities.ModelState)
    ''' <summary>
    ''' GUID of the section whose elements are shown; resetting it to Guid.Empty makes the next
    ''' LoadElementAsync(False) reload even for the same row.
    ''' </summary>
    Private m_selectedSectionGUID As Guid
    Private m_treeElement As UniqueGridTreeController

    Public Sub New()
        MyBase.New(New Actions.DynamicBillingCustomReportMain(), Nothing, False)
        InitializeComponent()
        ' The main action control doubles as the details control.
        amcDetails = amcMain
        FormLayoutVersion = 3
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        ' The element cache is reset before sections load so m_dictElement exists by the time
        ' section activation events call LoadElementAsync, which uses ContainsKey on it.
        LoadFileInfoAsync()
        ResetElementData()
        LoadSectionAsync()

        'load mask info grid
        FillMaskInfoGrid()
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Binds the mask reference table, widens the help column, hides the raw value column and
    ''' captions the key column "Mask".
    ''' </summary>
    Private Sub FillMaskInfoGrid()
        Dim maskDropdown As Unique.Framework.DataMask.MaskDropdown = New Unique.Framework.DataMask.MaskDropdown()
        Me.grdMaskInfo.uGrid.DataSource = maskDropdown.BuildDataTableForMaskDropdown()
        Me.grdMaskInfo.uGrid.DataBind()
        Me.grdMaskInfo.uGrid.DisplayLayout.Bands(0).Columns("Help").Width = 3000
        Me.grdMaskInfo.uGrid.DisplayLayout.Bands(0).Columns("DataVALUE").Hidden = True
        Me.grdMaskInfo.uGrid.DisplayLayout.Bands(0).Columns("ValueKEY").Header.Caption = "Mask"

        grdMaskInfo.TurnOffWait()
    End Sub

    Private Sub FrmDynamicBillingCustomReportSetupDetail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        DisposeCustomObjects()
    End Sub

    ''' <summary>
    ''' Runs when the form closes, so no controller or cached model outlives the form.
    ''' </summary>
    Private Sub DisposeCustomObjects()
        DisposeFileInfo()
        DisposeSection()
        DisposeElementForReset()
    End Sub

    ''' <summary>
    ''' True when any of the three grids or the base form has unsaved edits.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If HasChangesFileInfo() Then Return True
            If HasChangesSection() Then Return True
            If HasChangesElement() Then Return True

            Return MyBase.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' Saves the child grids in parent-to-child order; a False from one skips the later ones and
    ''' the base step.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not SaveFileInfo() Then Return False
        If Not SaveSection() Then Return False
        If Not SaveElement() Then Return False

        Return MyBase.SaveDetails_AfterSave()
    End Function

    ''' <summary>
    ''' Gives a new row the next position as the grid's current row count plus one, e.g. 3 rows
    ''' reported gives position 4.
    ''' </summary>
    Private Sub SetNextPosition(treeController As UniqueGridTreeController, rowManager As UniqueRowManager, fnPosition As String)
        rowManager.UpdateFieldIfFound(fnPosition, treeController.UltraGridRef.Rows.Count + 1)
    End Sub

    '----------------------------
    'File Name Elements
    '----------------------------
    Private Sub LoadFileInfoAsync()
        ' Drops any previous controller and its handler before building a new one, so reloading
        ' does not double-subscribe.
        DisposeFileInfo()

        m_treeFileInfo = New UniqueGridTreeController(grdFileInfo.uGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(New Actions.DynamicBillingCustomReportFileInfo(), "File Element"))
        m_treeFileInfo.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom
        AddHandler m_treeFileInfo.AfterRowAdded, AddressOf FileInfo_AfterRowAdded

        'get other fields
        m_treeFileInfo.LoadDataAsync(GuidFieldValue)
    End Sub

    ''' <summary>
    ''' Adds one element row per pasted heading to the currently shown section. Tabs are turned into
    ''' "|" first, so "Name&lt;tab&gt;Amount" becomes "Name|Amount" and yields two rows headed Name
    ''' and Amount.
    ''' </summary>
    Friend Sub AddMultipleElements()
        If m_treeElement Is Nothing Then
            DisplayMessage.Show("Elements are not loaded.  Please load elements first.")
            Return
        End If

        Try
            Dim clipboardText As String = InputBox("Please paste the column headings here.  These must be tab-delimited and pasted, or | character delimited and typed.")
            clipboardText = clipboardText.Replace(vbTab, "|")
            ' A cancelled InputBox returns an empty string, which ends here without adding rows.
            If String.IsNullOrEmpty(clipboardText) Then Return

            Dim character As String = "|"
            Dim allStrings() As String
            ' Empty pieces between or after delimiters are not removed, so each still becomes a
            ' row with an empty heading.
            allStrings = Split(clipboardText, character)

            For Each item As String In allStrings

                Dim rowManager As UniqueRowManager = m_treeElement.AddRow()

                rowManager.UpdateFieldIfFound(DynamicBillingCustomReportElement.Fields.Element_Heading.ToString(), item)
                ' Each row is finalized before the next AddRow, so every heading lands in its own
                ' row.
                rowManager.FinalizeAdd(True)


            Next

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    ''' <summary>
    ''' Links a new file-info row to this record, marks it not fixed-size and places it last.
    ''' </summary>
    Private Sub FileInfo_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs)
        e.rowManagerForNewRow.UpdateFieldIfFound(DynamicBillingCustomReportFileInfo.Fields.DynamicBillingCustomReportMainGUID.ToString(), GuidFieldValue)
        e.rowManagerForNewRow.UpdateFieldIfFound(DynamicBillingCustomReportFileInfo.Fields.IsFixedSize.ToString(), False)
        SetNextPosition(m_treeFileInfo, e.rowManagerForNewRow, DynamicBillingCustomReportFileInfo.Fields.Position.ToString())
    End Sub

    Private Function HasChangesFileInfo() As Boolean
        If m_treeFileInfo Is Nothing Then Return False

        Return m_treeFileInfo.HasChanges
    End Function

    ''' <summary>
    ''' No changes counts as success, so SaveDetails_AfterSave can move on to sections.
    ''' </summary>
    Private Function SaveFileInfo() As Boolean
        'dont save if there are no changes to save
        If Not HasChangesFileInfo() Then Return True

        Return m_treeFileInfo.SaveData()
    End Function

    ''' <summary>
    ''' The handler is removed only when a controller exists; DestroyObject is still called with
    ''' whatever the field holds.
    ''' </summary>
    Private Sub DisposeFileInfo()
        If m_treeFileInfo IsNot Nothing Then
            RemoveHandler m_treeFileInfo.AfterRowAdded, AddressOf FileInfo_AfterRowAdded
        End If
        ObjectHelper.DestroyObject(m_treeFileInfo)
    End Sub
    '----------------------------
    'END - File Name Elements
    '----------------------------

    '----------------------------
    'Report Sections
    '----------------------------
    Private Sub LoadSectionAsync()
        DisposeSection()

        ' Unlike elements, sections load directly for the current record without the per-section
        ' cache.
        m_treeSection = New UniqueGridTreeController(grdSection.uGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(New Actions.DynamicBillingCustomReportSection(), "Section"))
        m_treeSection.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom
        AddHandler m_treeSection.AfterRowAdded, AddressOf Section_AfterRowAdded
        ' Both row and cell activation route to ManageSelectionChanged, which filters out repeats
        ' for the same row.
        AddHandler m_treeSection.UltraGridRef.AfterRowActivate, AddressOf Section_AfterRowActivate
        AddHandler m_treeSection.UltraGridRef.AfterCellActivate, AddressOf Section_AfterCellActivate
        AddHandler m_treeSection.AfterCellDataUpdated, AddressOf Section_AfterCellDataUpdated

        'get other fields
        m_treeSection.LoadDataAsync(GuidFieldValue)
    End Sub

    ''' <summary>
    ''' Only an edit to the section's data source column reloads elements, forcing past the
    ''' same-GUID check so the element data source dropdown is rebuilt for the new source.
    ''' </summary>
    Private Sub Section_AfterCellDataUpdated(sender As Object, e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs)
        'when section changes
        'update elements
        If Not String.Equals(e?.Column?.Key, DynamicBillingCustomReportSection.Fields.Section_Data_Source.ToString()) Then Return
        LoadElementAsync(True)
    End Sub

    Private Sub Section_AfterCellActivate(sender As Object, e As EventArgs)
        ManageSelectionChanged()
    End Sub

    Private Sub Section_AfterRowActivate(sender As Object, e As EventArgs)
        ManageSelectionChanged()
    End Sub

    Private Sub ManageSelectionChanged()
        ' ActiveRowManager can be Nothing here, which LoadElementAsync shows as the no-selection
        ' message.
        If m_selectedSectionRow Is m_treeSection.ActiveRowManager Then Return
        m_selectedSectionRow = m_treeSection.ActiveRowManager

        LoadElementAsync(False)
    End Sub

    ''' <summary>
    ''' Links a new section row to this record and places it last.
    ''' </summary>
    Private Sub Section_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs)
        e.rowManagerForNewRow.UpdateFieldIfFound(DynamicBillingCustomReportSection.Fields.DynamicBillingCustomReportMainGUID.ToString(), GuidFieldValue)
        SetNextPosition(m_treeSection, e.rowManagerForNewRow, DynamicBillingCustomReportSection.Fields.Position.ToString())
    End Sub

    Private Function HasChangesSection() As Boolean
        If m_treeSection Is Nothing Then Return False

        Return m_treeSection.HasChanges
    End Function

    Private Function SaveSection() As Boolean
        'dont save if there are no changes to save
        If Not HasChangesSection() Then Return True

        Return m_treeSection.SaveData()
    End Function

    ''' <summary>
    ''' Grid-level handlers are removed only while the grid reference still exists, to avoid
    ''' touching a released grid.
    ''' </summary>
    Private Sub DisposeSection()
        If m_treeSection IsNot Nothing Then
            RemoveHandler m_treeSection.AfterRowAdded, AddressOf Section_AfterRowAdded
            RemoveHandler m_treeSection.AfterCellDataUpdated, AddressOf Section_AfterCellDataUpdated

            If m_treeSection.UltraGridRef IsNot Nothing Then
                RemoveHandler m_treeSection.UltraGridRef.AfterRowActivate, AddressOf Section_AfterRowActivate
                RemoveHandler m_treeSection.UltraGridRef.AfterCellActivate, AddressOf Section_AfterCellActivate
            End If
        End If
        ObjectHelper.DestroyObject(m_treeSection)
    End Sub
    '----------------------------
    'END - Report Sections
    '----------------------------

    '----------------------------
    'Section Elements
    '----------------------------
    Private Sub ResetElementData()
        ' Disposes the element tree and every cached model, then starts an empty cache with no
        ' selected section.
        DisposeElementForReset()

        m_dictElement = New Dictionary(Of Guid, ModelState)
        m_selectedSectionGUID = Guid.Empty
        m_selectedSectionRow = Nothing

        ShowElementNoSelection()
    End Sub

    ''' <summary>
    ''' The informational exception shows as the grid's message instead of data, and the same text
    ''' is mirrored in the status bar.
    ''' </summary>
    Private Sub ShowElementNoSelection()
        grdElement.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Elements will load when a section is selected in the Section Pane.")
        stbSelectedReportSection.Text = grdElement.LoadException.Message
    End Sub

    ''' <summary>
    ''' Shows elements for the active section row: from the cache when present, otherwise after an
    ''' async server fetch that calls back into this method. Passing True skips the same-GUID check
    ''' so a data source change rebuilds the grid.
    ''' </summary>
    Private Sub LoadElementAsync(sectionDropDownChanged As Boolean)
        ' Switching is refused while the element grid has changes that ElementCantSave reports as
        ' blocking, so the current grid stays in place.
        If ElementCantSave() Then Return

        DisposeElementTree()

        If m_selectedSectionRow Is Nothing Then
            ShowElementNoSelection()
            Return
        End If

        'only do the rest of this if the selectedSectionID changes
        Dim selectedSectionDTO As Unique.DTO.Table.DynamicBillingCustomReportSection.DTOBasic = [From].DataRow(Of Unique.DTO.Table.DynamicBillingCustomReportSection.DTOBasic)(m_selectedSectionRow.RelatedDataRow)

        If Not sectionDropDownChanged Then
            If (selectedSectionDTO.GUID = m_selectedSectionGUID) Then Return
        End If


        'get the selected section GUID
        m_selectedSectionDTO = selectedSectionDTO
        m_selectedSectionGUID = selectedSectionDTO.GUID

        ' Cache hit: a cached exception, including the "Loading..." placeholder, is shown as the
        ' grid message and no tree is built; otherwise the tree is built over the cached data.
        If m_dictElement.ContainsKey(selectedSectionDTO.GUID) Then

            Dim sectionLabelText As String = StringManip.ObjectToString(m_selectedSectionRow(DynamicBillingCustomReportSection.Fields.Header_Text.ToString()))
            stbSelectedReportSection.Text = "Selected section: " & sectionLabelText

            Dim dsModel As Utilities.ModelState
            dsModel = m_dictElement.Item(m_selectedSectionGUID)

            'check if there is an exception for the dataset
            grdElement.LoadException = dsModel.Exception

            If grdElement.LoadException Is Nothing Then
                ' Runs before the tree is built so the element data source column is not treated
                ' as preloaded and its dropdown is rebuilt for the current section's data source.
                RefreshElementDataSourceDropdownIfNeeded(m_selectedSectionGUID)

                'Now load element data
                m_treeElement = New UniqueGridTreeController(grdElement.uGrid, New ControlUtilities.Generic.UniqueActionSet(New Actions.DynamicBillingCustomReportElement(), "File Element"), AddressOf Element_LoadFromModel)
                m_treeElement.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom
                AddHandler m_treeElement.AfterRowAdded, AddressOf Element_AfterRowAdded
                ' Needed so element data source dropdown requests carry the section's data source.
                AddHandler m_treeElement.BeforeLoadDropdownBuildModel, AddressOf Element_BeforeLoadDropdownBuildModel

                'get other fields
                m_treeElement.LoadData(m_selectedSectionGUID)
            End If

            Return
        End If

        ' Cache miss: a "Loading..." placeholder is stored first, so reselecting this section
        ' before the reply shows that message instead of starting a second fetch.
        Dim thisElementModel As Utilities.ModelState = New Utilities.ModelState(String.Empty)
        thisElementModel.Exception = New Unique.CoreBase.Exceptions.InformationMessageException("Loading...")
        m_dictElement.Item(m_selectedSectionGUID) = thisElementModel


        grdElement.LoadException = thisElementModel.Exception

        Dim modelState As Utilities.ModelState
        modelState = New Utilities.ModelState("DynamicBillingCustomReportElement.LIST")
        ' The section GUID rides in the request and comes back in the reply, which is how the
        ' callback knows which cache entry to fill.
        modelState.HashTable.Item("GUID") = m_selectedSectionGUID
        AddCurrentSectionToModel(modelState)

        WinController.TransferControlAsync(modelState, AddressOf LoadElementFromServerComplete, "Loading Section Configuration Elements")
    End Sub

    ''' <summary>
    ''' Adds the current section's data source only to requests for the element data source
    ''' dropdown; other dropdowns are left alone.
    ''' </summary>
    Private Sub Element_BeforeLoadDropdownBuildModel(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.BeforeLoadDropdownBuildModelEventArgs)
        If e.DropdownField Is Nothing Then Return
        If e.DropdownField.PermName = DynamicBillingCustomReportElement.Fields.Element_Data_Source.ToString() Then AddCurrentSectionToModel(e.ModelDropdown)
    End Sub

    Private Sub AddCurrentSectionToModel(p_modelState As Utilities.ModelState)
        If m_selectedSectionDTO Is Nothing Then Return

        p_modelState.HashTable.Item(DynamicBillingCustomReportSection.Fields.Section_Data_Source.ToString()) = m_selectedSectionDTO.SectionDataSource
    End Sub

    ''' <summary>
    ''' Async reply handler; the form may already be closed and disposed when it arrives.
    ''' </summary>
    Private Sub LoadElementFromServerComplete(sender As Object, e As Utilities.ModelState)
        If Me.IsDisposed Then Return

        Dim sectionGuid As Guid = GuidHelper.ObjectToGuid(e.HashTable.Item("GUID"))
        ' Without a GUID the reply cannot be matched to a section; the grid message is replaced
        ' only when one is already set, such as the "Loading..." placeholder, preferring the
        ' server's own exception text.
        If (sectionGuid = Guid.Empty) Then
            Dim errorMessage As String = "<<Failed to load element data from the server.  Missing record reference.>>"
            stbSelectedReportSection.Text = errorMessage

            If (grdElement.LoadException IsNot Nothing) Then
                If e.Exception IsNot Nothing Then
                    grdElement.LoadException = e.Exception
                Else
                    grdElement.LoadException = New CoreBase.Exceptions.InformationMessageException(errorMessage)
                End If
            End If
            Return
        End If

        'assign dataset to dictionary
        m_dictElement.Item(sectionGuid) = e

        'get the current selection if it matches then load dataset into grid
        If sectionGuid = m_selectedSectionGUID Then
            'just change forcing a selection change
            m_selectedSectionGUID = Guid.Empty
            LoadElementAsync(False)
        End If

    End Sub

    ''' <summary>
    ''' Sets the preloaded flag to False on the element data source column of the first table in the
    ''' cached dataset. Sections with no cache entry, or whose entry holds an exception, are left
    ''' alone.
    ''' </summary>
    Private Sub RefreshElementDataSourceDropdownIfNeeded(sectionGuid As Guid)
        Try
            If Not m_dictElement.ContainsKey(sectionGuid) Then Return

            Dim dsModel As Utilities.ModelState
            dsModel = m_dictElement.Item(sectionGuid)

            'already has an exception
            If dsModel.Exception IsNot Nothing Then Return

            Dim ds As DataSet = dsModel.HashTable.Item("DataSet")
            Dim table As DataTable = ds.Tables(0)
            Display.Properties.ColumnDropdownIsPreloaded(table.Columns(DynamicBillingCustomReportElement.Fields.Element_Data_Source.ToString())) = False
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills each sub-model the tree asks for with every hash entry of the cached model for the
    ''' same section GUID, including its "DataSet". A sub-model whose GUID has no cache entry makes
    ''' the dictionary lookup throw.
    ''' </summary>
    Private Sub Element_LoadFromModel(p_modelState As Utilities.ModelState)
        For Each subModel As Utilities.ModelState In CType(p_modelState.ModelList, List(Of Object))
            Dim sectionGuid As Guid = GuidHelper.ObjectToGuid(subModel.HashTable.Item("GUID"))
            Dim fullSectionModel As Utilities.ModelState = m_dictElement.Item(sectionGuid)
            For Each hashValue As DictionaryEntry In fullSectionModel.HashTable
                subModel.HashTable.Item(hashValue.Key) = hashValue.Value
            Next
        Next
    End Sub

    ''' <summary>
    ''' Links a new element row to the section shown, marks it not fixed-size and places it last.
    ''' </summary>
    Private Sub Element_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs)
        e.rowManagerForNewRow.UpdateFieldIfFound(DynamicBillingCustomReportElement.Fields.DynamicBillingCustomReportSectionGUID.ToString(), m_selectedSectionGUID)
        e.rowManagerForNewRow.UpdateFieldIfFound(DynamicBillingCustomReportElement.Fields.IsFixedSize.ToString(), False)
        SetNextPosition(m_treeElement, e.rowManagerForNewRow, DynamicBillingCustomReportElement.Fields.Position.ToString())
    End Sub

    ''' <summary>
    ''' True when the live tree has edits or any cached section dataset has pending changes;
    ''' placeholders and failed loads are skipped, so switching sections does not lose unsaved edits
    ''' elsewhere.
    ''' </summary>
    Private Function HasChangesElement() As Boolean
        If m_treeElement IsNot Nothing AndAlso m_treeElement.HasChanges Then Return True

        If m_dictElement Is Nothing Then Return False

        Dim dsModel As Utilities.ModelState
        Dim dsToSave As DataSet

        'dont save if there are no changes to save
        For Each pair As KeyValuePair(Of Guid, Utilities.ModelState) In m_dictElement
            dsModel = pair.Value
            If dsModel.Exception IsNot Nothing Then Continue For

            dsToSave = dsModel.HashTable.Item("DataSet")
            If dsToSave.HasChanges() Then Return True
        Next

        Return False
    End Function

    ''' <summary>
    ''' Blocks a section switch only when there are unsaved element changes and the tree's indexed
    ''' check returns True; with no changes, switching is always allowed.
    ''' </summary>
    Private Function ElementCantSave() As Boolean
        If Not HasChangesElement() Then Return False

        Return m_treeElement IsNot Nothing AndAlso m_treeElement(True)
    End Function

    ''' <summary>
    ''' Saves element edits for every cached section in one multi-action request rather than one
    ''' call per section.
    ''' </summary>
    Private Function SaveElement() As Boolean
        'dont save if there are no changes to save
        If Not HasChangesElement() Then Return True

        If m_treeElement IsNot Nothing AndAlso m_treeElement(True) Then Return False

        Dim actionSetModel As Utilities.ModelState = New Utilities.ModelState("Maintenance.PerformMultipleActions")

        Dim dsModel As Utilities.ModelState
        Dim fullDataSet As DataSet
        Dim individualDS As DataSet
        For Each pair As KeyValuePair(Of Guid, Utilities.ModelState) In m_dictElement
            dsModel = pair.Value
            If dsModel.Exception IsNot Nothing Then Continue For

            fullDataSet = dsModel.HashTable.Item("DataSet")
            ' Each section's changes are split by row state into insert, update and delete
            ' sub-models. For example, 2 added rows and 1 deleted row in a section give an INSERT
            ' model with 2 rows and a DELETE model with 1.
            individualDS = fullDataSet.GetChanges(DataRowState.Added)
            AddModelIfHasData(actionSetModel, individualDS, "DynamicBillingCustomReportElement.INSERT")

            individualDS = fullDataSet.GetChanges(DataRowState.Modified)
            AddModelIfHasData(actionSetModel, individualDS, "DynamicBillingCustomReportElement.UPDATE")

            individualDS = fullDataSet.GetChanges(DataRowState.Deleted)
            AddModelIfHasData(actionSetModel, individualDS, "DynamicBillingCustomReportElement.DELETE")
        Next

        If CType(actionSetModel.ModelList, List(Of Object)).Any Then
            ' On success the cache is cleared so every section reloads from the server next time;
            ' on failure the cache and its pending changes are kept for another try.
            If WinController.TransferControl(actionSetModel, Me, True) Then
                ResetElementData()
                Return True
            End If
            Return False
        End If

        'nothing to do - nothing was really added.
        ResetElementData()
        Return True
    End Function

    ''' <summary>
    ''' Adds a sub-model carrying the dataset under "DataSet" only when GetChanges returned a
    ''' dataset with rows, so empty change sets send nothing.
    ''' </summary>
    Private Sub AddModelIfHasData(modelAll As Utilities.ModelState, dsChange As DataSet, actionKey As String)
        If Not ADOMod.IsDatasetWithRows(dsChange) Then Return

        Dim modelTemp As Utilities.ModelState
        modelTemp = New Utilities.ModelState(actionKey)

        modelTemp.HashTable.Item("DataSet") = dsChange

        CType(modelAll.ModelList, List(Of Object)).Add(modelTemp)

    End Sub

    ''' <summary>
    ''' Disposes the tree and every cached model and drops the dictionary; ResetElementData builds a
    ''' new one when needed.
    ''' </summary>
    Private Sub DisposeElementForReset()
        DisposeElementTree()

        If m_dictElement IsNot Nothing Then
            For Each pair As KeyValuePair(Of Guid, Utilities.ModelState) In m_dictElement
                ObjectHelper.DisposeExistingObject(pair.Value)
            Next
            m_dictElement = Nothing
        End If
    End Sub

    Private Sub DisposeElementTree()
        If m_treeElement IsNot Nothing Then
            RemoveHandler m_treeElement.AfterRowAdded, AddressOf Element_AfterRowAdded
        End If

        ObjectHelper.DestroyObject(m_treeElement)
    End Sub

    ''' <summary>
    ''' A "(Tab)" or "(New Line)" element data source is allowed only on a row with no prefix text;
    ''' otherwise the user is told and the value is set back to "(None)". Errors such as a missing
    ''' cell are shown in the error form.
    ''' </summary>
    Private Sub grdElement_GridCellChange(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdElement.GridCellChange

        Try
            If (e.Cell.Column.ToString = "Element_Data_Source") Then

                If (e.Cell.SelText = "(Tab)") OrElse (e.Cell.SelText = "(New Line)") Then
                    If Not ( _
                        e.Cell.Row.Cells("Prefix_Text").Value.ToString = ""
                    ) Then
                        MsgBox("This element data source must exist on its own individual row.")
                        e.Cell.Row.Cells("Element_Data_Source").Value = "(None)"

                    End If
                End If
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try


    End Sub

End Class
