' Edits one vendor media import project group and manages its import files in a grid tree, then
' uploads those files to the server line by line on a background worker. LoadDetails_AfterLoad
' rebuilds m_treeFiles over grdProjectFiles for the current record. Files arrive by Windows
' drag-drop, by in-grid row moves or by the open-file dialog, and all three paths pass through
' DoDropFiles_DoDrop and a DropTreeHelper whose callbacks fill each new row. ImportFiles starts a
' BackgroundWorker that marks each Not_Started file Importing, sends its lines in batches of 1000
' through ModelState requests, and then marks it Completed. When the worker completes, a
' server-side step runs and the parent list form is refreshed. While bgProcess is non-Nothing, it
' blocks a second run and blocks closing the form.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common

Public Class FrmVendorMediaGroupListDetail
    Inherits FrmGenericEditDetails

    Private WithEvents m_dropTemplate As Unique.Utilities.DragDrop.DropDestination
    ''' <summary>
    ''' Drop destination over the files grid, created in the public constructor; its DragOver,
    ''' DragDrop and DragLeave events are handled in the import files drop region.
    ''' </summary>
    Private WithEvents m_dropFiles As Unique.Utilities.DragDrop.DropDestination
    ''' <summary>
    ''' Tree controller over grdProjectFiles.uGrid, rebuilt on every detail load and set to Nothing
    ''' if loading fails; most drop and import methods dereference it directly, so they expect a
    ''' successful load first.
    ''' </summary>
    Private WithEvents m_treeFiles As ControlUtilities.GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' Set together with m_actionFiles in LoadDetails_AfterLoad_ImportFiles; SchGroup and SchFiles
    ''' read their schemas through these two, so those properties need a prior load.
    ''' </summary>
    Private m_actionGroup As Actions.VendorMediaImportProjectGroup
    Private m_actionFiles As Actions.VendorMediaImportProjectFile
    ''' <summary>
    ''' Created lazily by SchTemplate the first time a template column name is needed.
    ''' </summary>
    Private m_actionTemplates As Actions.VendorMediaImportTemplate
    ''' <summary>
    ''' Tracks the one template form this form allows open at a time; while it is set,
    ''' CreateNewTemplate refuses, and its FormClosed handler clears it and refreshes the template
    ''' dropdown.
    ''' </summary>
    Private WithEvents m_frmTemplate As FrmVendorMediaTemplateMain
    ''' <summary>
    ''' Progress form for the current background run; created in RunExtendedProcess and closed in
    ''' bgProcess_RunWorkerCompleted.
    ''' </summary>
    Private m_frmProgress As FrmTransferProgress

    ''' <summary>
    ''' Largest number of raw rows sent in one INSERT request; a 2,500-line file goes up as batches
    ''' of 1000, 1000 and 500.
    ''' </summary>
    Private Const rowNumberPerModelState As Integer = 1000

    ''' <summary>
    ''' Each UpdateDropLocationIndicator call is handed the previous indicator and returns the new
    ''' one, so the result is always stored back here to let the next call replace or clear it.
    ''' </summary>
    Private m_dropIndicator As ControlUtilities.GridTreeController.DropLocationIndicator

    ''' <summary>
    ''' Parameterless constructor for the designer; it passes Nothing as the delete function.
    ''' </summary>
    Private Sub New()
        MyBase.New(CType(New Actions.VendorMediaImportProjectGroupList(), Unique.CoreBase.ActionBase.IActionBasic), Nothing, False)  'Do not use this.  It is only used for the InitializeComponent method.
        InitializeComponent()
        ' Points the base class's detail control at the derived subform, so base load, save and
        ' field reads work on that control.
        Me.amcDetails = Me.amcSubFormDerived
    End Sub

    ''' <summary>
    ''' Runtime constructor; unlike the designer one, it also wires the files grid for dropping.
    ''' </summary>
    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New(CType(New Actions.VendorMediaImportProjectGroupList(), Unique.CoreBase.ActionBase.IActionBasic), deleteFunction, False)
        'This is not a perfect solution, but it is better than the previous behavior
        '(formerly, if the first tab opened was the import files, then the import grid features did not work).
        '(The import files are loaded/set during the LoadDetails_AfterLoad, but they were not prepared prior to this!)
        Call Me.InitializeComponent()
        Me.amcDetails = Me.amcSubFormDerived
        ' The destination accepts DragTreeSourceData payloads; the next lines add Windows file
        ' drops and the grid itself as an allowed source.
        Me.m_dropFiles = AddDropHandlers(Me.grdProjectFiles.uGrid)
        'Enable dropping files from Windows folders onto the grid.
        Me.m_dropFiles.AllowDropFiles = True
        ' Listing the grid as its own source lets rows dragged inside it be dropped back on it,
        ' which DoDropFiles_AddToFiles_FromSelf handles as a move.
        Me.m_dropFiles.AllowedSourceList.Add(Me.grdProjectFiles.uGrid)
    End Sub

    ''' <summary>
    ''' Raw value of the Disabled field, which may be DBNull; every caller treats DBNull or False as
    ''' enabled and True as disabled.
    ''' </summary>
    Private ReadOnly Property IsDisable As Object
        Get
            Return MyBase.amcDetails.CurrentFieldValue(Schema.View.VendorMediaImportProjectGroupList.Fields.Disabled.ToString, True, False, False)
        End Get
    End Property


    ''' <summary>
    ''' Runs the base load, then rebuilds the files tree; if either step fails it returns False and
    ''' stops.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False
        If Not LoadDetails_AfterLoad_ImportFiles(detailRecordGuid) Then Return False
        ' When the group is enabled, the add row is pinned to the top; for a disabled group the
        ' AllowAddNew.Yes set while building the tree stays.
        If IsDisable Is DBNull.Value OrElse CBool(IsDisable) = False Then
            Me.m_treeFiles.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.FixedAddRowOnTop
        End If
        Return True
    End Function

    Private Function LoadDetails_AfterLoad_ImportFiles(detailRecordGuid As Guid) As Boolean
        ' Releases the previous record's controller before a new one is bound to the same grid.
        If Me.m_treeFiles IsNot Nothing Then Me.m_treeFiles.Dispose()
        Me.m_actionFiles = New Actions.VendorMediaImportProjectFile()    'In order for the helper methods to work, these variables must be set.
        Me.m_actionGroup = New Actions.VendorMediaImportProjectGroup()    'In order for the helper methods to work, these variables must be set.

        Dim actionSetFiles As New ControlUtilities.Generic.UniqueActionSet(Me.m_actionFiles, "Import Files")
        Me.m_treeFiles = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdProjectFiles.uGrid, actionSetFiles)
        'To prevent any new imports, I changed the state which disables the add feature.
        Me.m_treeFiles.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        ' Loads by GuidFieldValue, the current record, rather than the detailRecordGuid argument.
        ' On failure the controller is disposed and set to Nothing, so HasChanges and
        ' SaveDetails_AfterSave skip the files.
        If Not Me.m_treeFiles.LoadData(GuidFieldValue) Then
            Me.m_treeFiles.Dispose()
            Me.m_treeFiles = Nothing
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Unsaved rows in the files tree count as changes, so the base form's save/discard logic also
    ''' covers the file grid.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then Return True
            If Me.m_treeFiles IsNot Nothing Then
                If Me.m_treeFiles.HasChanges Then Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The base save runs first; the files are saved only if it succeeds and the tree has pending
    ''' changes. A failed file save makes the result False.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        'PURPOSE: Saves the import files.
        Dim successSaveFiles As Boolean = True
        Dim successSaveGroups As Boolean = True
        If Not MyBase.SaveDetails_AfterSave Then Return False

        If Me.m_treeFiles IsNot Nothing Then
            If Me.m_treeFiles.HasChanges Then
                If Not Me.m_treeFiles.SaveData() Then
                    successSaveFiles = False
                End If
            End If
        End If
        Return successSaveFiles And successSaveGroups
    End Function


#Region "* DROP COMMON *"
    ''' <summary>
    ''' Builds the drop target for a grid; the caller sets file-drop and source options on the
    ''' returned object.
    ''' </summary>
    Private Function AddDropHandlers(uGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As Unique.Utilities.DragDrop.DropDestination
        Dim ddrop_grid As New Unique.Utilities.DragDrop.DropDestination(uGrid, GetType(ControlUtilities.GridTreeController.DragTreeSourceData))
        Return ddrop_grid
    End Function


    ''' <summary>
    ''' Hands the start of a selection drag to a new DropTreeHelper.
    ''' </summary>
    Private Sub UltraGrid_SelectionDrag(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim helper As New ControlUtilities.GridTreeController.DropTreeHelper()
        helper.UltraGrid_SelectionDrag(sender, e)
    End Sub
#End Region

#Region "* DROP IMPORT FILES *"
    ''' <summary>
    ''' A real drop: the same logic as DragOver runs with doDropAfterTest True, so rows are actually
    ''' added or moved.
    ''' </summary>
    Private Sub m_dropFiles_DragDrop(ByVal sender As Object, ByVal e As Unique.Utilities.DragDrop.DropDestination.DragEventArgs) Handles m_dropFiles.DragDrop
        Me.DoDropFiles(sender, e, True)
    End Sub

    ''' <summary>
    ''' Removes any drop location indicator once the cursor leaves the grid.
    ''' </summary>
    Private Sub m_dropFiles_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_dropFiles.DragLeave
        Dim helper As New ControlUtilities.GridTreeController.DropTreeHelper()
        Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
    End Sub

    ''' <summary>
    ''' DragOver runs the drop logic in test mode, so the cursor effect shown matches what a drop
    ''' would do; a None result also clears the indicator.
    ''' </summary>
    Private Sub m_dropFiles_DragOver(ByVal sender As Object, ByVal e As Unique.Utilities.DragDrop.DropDestination.DragEventArgs) Handles m_dropFiles.DragOver
        'FYI: There is no need for the DragOver code as the system does not validate against this event when keeping
        '        Ctrl+C+V suck on the mouse down.  To prevent this, test on drop and dropping ourselves.
        e.Effect = Me.DoDropFiles(sender, e, False)

        If e.Effect = DragDropEffects.None Then
            Dim helper As New ControlUtilities.GridTreeController.DropTreeHelper()
            Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
        End If
    End Sub

    ''' <summary>
    ''' Builds a DropTreeHelper for this event over m_treeFiles. On a real drop the indicator is
    ''' cleared first. If InitializeDrop fails, None is returned. Any exception is shown in an error
    ''' form and None is returned, so no exception reaches the drag-drop machinery.
    ''' </summary>
    Private Function DoDropFiles(sender As Object, e As Unique.Utilities.DragDrop.DropDestination.DragEventArgs, doDropAfterTest As Boolean) As DragDropEffects
        'PURPOSE: Dropping on the files grid.
        'doDropAfterTest  :   If True, then the drop is occurring after testing for allowing the drop.
        'If -FALSE-, then testing if allowed to drop (before actually dropping is performed).
        Dim helper As ControlUtilities.GridTreeController.DropTreeHelper
        Try
            helper = New ControlUtilities.GridTreeController.DropTreeHelper(Me.m_treeFiles, sender, e, True)
            If doDropAfterTest Then
                Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
            End If

            If Not helper.InitializeDrop Then Return DragDropEffects.None
            Return Me.DoDropFiles_DoDrop(helper, doDropAfterTest)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
        Return DragDropEffects.None
    End Function

    ''' <summary>
    ''' Dispatch: file drops from Windows go to the file-add path; row drags whose data band is the
    ''' primary band go to the in-grid move path; anything else is refused.
    ''' </summary>
    Private Function DoDropFiles_DoDrop(helper As DropTreeHelper, doDropAfterTest As Boolean) As DragDropEffects
        If helper.IsFileDrop Then
            Return Me.DoDropFiles_DoDrop_DropWindowsFiles(helper, doDropAfterTest)
        End If

        If helper.DataBand Is Me.m_treeFiles.PrimaryBand Then
            Return Me.DoDropFiles_AddToFields(helper, doDropAfterTest)
        End If
        Return DragDropEffects.None
    End Function

    Private Function DoDropFiles_AddToFields(helper As DropTreeHelper, doDropAfterTest As Boolean) As DragDropEffects
        ' Only drags whose source control is this same grid are accepted; drags from any other
        ' control return None.
        If helper.DragData.DragObject Is helper.TreeController.m_ultraGridControl Then
            'Dragging from within the grid.
            Return Me.DoDropFiles_AddToFiles_FromSelf(helper, doDropAfterTest)
        End If

        Return DragDropEffects.None
    End Function

    Private Function DoDropFiles_AddToFiles_FromSelf(helper As DropTreeHelper, doDropAfterTest As Boolean) As DragDropEffects
        ' A drop onto a drop row is refused, so the effect is None and no indicator is drawn.
        If helper.IsDraggingOverDropRow Then
            'Can't drop on existing or pending add row.
            'NOTE: There will always be a template add row, unless this is an existing row.
            Return DragDropEffects.None
        End If

        ' On the real drop, rows are moved with two callbacks: UpdateExistingFile re-points the
        ' parent key and AfterMoveFile does nothing. The Filename column name is passed to the
        ' helper. In test mode only the indicator is drawn. Both modes report Move.
        If doDropAfterTest Then
            helper.MoveRowsWithinTree(New DropTreeHelper.MoveRowsWithinTree_UpdateData(AddressOf Me.DoDropFiles_UpdateExistingFile),
                                      New DropTreeHelper.MoveRowsWithinTree_AfterMove(AddressOf Me.DoDropFiles_AfterMoveFile),
                                      Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.Filename, False),
                                      False)

        Else
            Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, True, True)
        End If
        Return DragDropEffects.Move
    End Function

    ''' <summary>
    ''' Copies the drop target group's GUID into the moved file's VendorMediaProjectGroupGUID, so
    ''' the file row belongs to the group it was dropped on.
    ''' </summary>
    Private Sub DoDropFiles_UpdateExistingFile(helper As DropTreeHelper, rowToUpdate As UniqueRowManager)
        Dim groupIdColumnName As String = Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.GUID, False)
        Dim groupFileIdColumnName As String = Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaProjectGroupGUID, False)

        helper.UpdateRowParentKeyValueFromDropTargetRow(rowToUpdate, groupIdColumnName, groupFileIdColumnName)
    End Sub

    ''' <summary>
    ''' Post-move callback required by MoveRowsWithinTree; no work is done after a move.
    ''' </summary>
    Private Sub DoDropFiles_AfterMoveFile(helper As DropTreeHelper, parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection)
        'NOTE: Group Names are no longer being stored in the Import Files table.
    End Sub


    ''' <summary>
    ''' Fills a new group row: the template GUID comes from the source row's "GUID" cell, the group
    ''' gets a fresh GUID, and the main project GUID is the current record. UpdateFieldIfFound sets
    ''' only columns that the row has.
    ''' </summary>
    Private Sub DoDropFiles_AddToGroup_UpdateGroup(newRowManager As UniqueRowManager, gridRowSource As Infragistics.Win.UltraWinGrid.UltraGridRow)
        With newRowManager
            .UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaTemplateGUID, False), gridRowSource.Cells("GUID").Value)
            .UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.GUID, False), System.Guid.NewGuid)
            .UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaMainProjectGUID, False), Me.GuidFieldValue)
        End With
    End Sub

    ''' <summary>
    ''' In test mode, Copy is returned without looking at the files. On the drop, the group-level
    ''' flag is True when the drop row lies in the top-level band. helper.DropRow is dereferenced
    ''' here, so the drop must have resolved to a row. The rows added and the effect come from
    ''' StandardAdd, which receives only the helper and that flag.
    ''' </summary>
    Private Function DoDropFiles_DoDrop_DropWindowsFiles(helper As DropTreeHelper, doDropAfterTest As Boolean) As DragDropEffects
        If Not doDropAfterTest Then Return DragDropEffects.Copy

        Dim isDropOnExistingGroupRow As Boolean = helper.DropRow.Band Is Me.m_treeFiles.UltraGridRef.Rows.Band
        Dim mediaHelper As New VendorMediaHelper
        Dim lstFileInfo As List(Of VendorMediaHelper.ImportFileInfo) = mediaHelper.GetFileList(helper.DropFiles, True)
        Dim tableTemplate As DataTable = Me.m_treeFiles.PrimaryBand.PrimaryDataTable

        Dim lstNoMatch As New List(Of String)

        Return Me.DoDropFiles_DoDrop_DropWindowsFiles_StandardAdd(helper, doDropAfterTest, isDropOnExistingGroupRow)

    End Function

    ''' <summary>
    ''' Adds one file under the group tied to its template, keeping one group per template. A file
    ''' with no template is recorded in lstNoMatch and reported as Copy without adding a row. An
    ''' existing group with the template GUID is reused; otherwise a new group is created and
    ''' finalized, and a failed FinalizeAdd returns None.
    ''' </summary>
    Private Function DoDropFiles_DoDrop_DropWindowsFiles_DynamicAdd(helper As DropTreeHelper, doDropAfterTest As Boolean, isParentBand As Boolean, mediaHelper As VendorMediaHelper, file As VendorMediaHelper.ImportFileInfo, templateHelper As VendorMediaHelper.TemplateTableHelper, lstNoMatch As List(Of String)) As DragDropEffects
        Dim groupRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim rowManager As UniqueRowManager

        'NOTE: For groups based on templates an existing row may not be replaced by anything other then the template
        '       from which it is derived.  Therefore to maintain the 1 and only 1 group per template, we must
        '       create or update the group based on the template GUID.
        If templateHelper Is Nothing Then
            lstNoMatch.Add(file.FileName)
            Return DragDropEffects.Copy
        End If
        ' Narrows the helper to this single file, so StandardAdd adds exactly one row.
        helper.DropFiles = New String() {file.FullPathAndName}

        ' A group row whose VendorMediaTemplateGUID equals the template's GUID is reused as the
        ' drop row instead of creating a second group for that template.
        groupRow = Me.DoDropFiles_DoDrop_DropWindowsFiles_FindMatchingGroupRow(templateHelper.GUID)
        If groupRow IsNot Nothing Then
            'Group already exists from the template and is present.  Update the drop row to this group.
            helper.DropRow = groupRow
            rowManager = Me.m_treeFiles.RowManagerForGridRow(helper.DropRow)

        Else
            'Create a new group and change the drop row to point to the newly created drop row.
            rowManager = Me.DoDropFiles_AddNewGroup(templateHelper.GUID)
            'Add/finalize changes of group.
            If Not rowManager.FinalizeAdd(True) Then
                Return DragDropEffects.None
            End If
        End If

        'Let both the standard add file process and treemove file process use this same rowManager.
        helper.RowManager = rowManager
        ' The shared rowManager makes StandardAdd attach the file to this group rather than to the
        ' original drop target.
        Return Me.DoDropFiles_DoDrop_DropWindowsFiles_StandardAdd(helper, doDropAfterTest, isParentBand)

    End Function

    ''' <summary>
    ''' Adds one row per dropped file through the helper. DoDropFiles_FileIsDuplicate decides which
    ''' files are skipped, and DoDropFiles_UpdateRow fills each new row. isParentBand tells the
    ''' helper the drop was at group level. The result is always Copy.
    ''' </summary>
    Private Function DoDropFiles_DoDrop_DropWindowsFiles_StandardAdd(helper As DropTreeHelper, doDropAfterTest As Boolean, isParentBand As Boolean) As DragDropEffects
        helper.AddRowsFromFileDragSource(isParentBand, AddressOf Me.DoDropFiles_FileIsDuplicate, AddressOf Me.DoDropFiles_UpdateRow)
        Return DragDropEffects.Copy
    End Function

    ''' <summary>
    ''' Linear scan of the top-level rows, skipping add rows; it returns the first row whose
    ''' template column equals the given GUID, or Nothing. Each scanned row must hold a Guid in that
    ''' column, because CType to Guid fails on DBNull.
    ''' </summary>
    Private Function DoDropFiles_DoDrop_DropWindowsFiles_FindMatchingGroupRow(matchingTemplateGUID As System.Guid) As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim exists As Boolean = False

        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.m_treeFiles.UltraGridRef.Rows
            If row.IsAddRow Then Continue For
            Dim groupTemplateIDCol As String = Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaTemplateGUID, False)
            Dim gridGroupTemplateID As Guid = CType(row.Cells(groupTemplateIDCol).Value, Guid)
            If gridGroupTemplateID = matchingTemplateGUID Then Return row
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Earlier drop variant: a drop on the top-level template add row first creates and finalizes a
    ''' new group with an empty template GUID, and that group receives the files. Group-level drops
    ''' are then completed with FinishDropFromParent.
    ''' </summary>
    Private Function DoDropFiles_DoDrop_DropWindowsFiles_Old(helper As DropTreeHelper, doDropAfterTest As Boolean) As DragDropEffects
        If Not doDropAfterTest Then Return DragDropEffects.Copy

        Dim isDropOnExistingGroupRow As Boolean = helper.DropRow.Band Is Me.m_treeFiles.UltraGridRef.Rows.Band
        If isDropOnExistingGroupRow AndAlso helper.DropRow.IsTemplateAddRow Then
            'This conditional statement is relevant only if grouping is by file (e.g. each group only allows 1 file).  
            Dim newRowManager As UniqueRowManager = Nothing

            If newRowManager Is Nothing Then
                'Group does not exist, so create from template group.
                newRowManager = Me.DoDropFiles_AddNewGroup()
                'Add/finalize changes of group.
                If Not newRowManager.FinalizeAdd(True) Then
                    Return DragDropEffects.None
                End If
            End If
            helper.RowManager = newRowManager

        End If

        helper.AddRowsFromFileDragSource(isDropOnExistingGroupRow, AddressOf Me.DoDropFiles_FileIsDuplicate, AddressOf Me.DoDropFiles_UpdateRow)

        If isDropOnExistingGroupRow Then
            helper.FinishDropFromParent(doDropAfterTest)
        End If
        Return DragDropEffects.Copy
    End Function


    ''' <summary>
    ''' Shortcut for a group that is not tied to a template: the template GUID is Guid.Empty.
    ''' </summary>
    Private Function DoDropFiles_AddNewGroup() As UniqueRowManager
        Return Me.DoDropFiles_AddNewGroup(Guid.Empty)
    End Function
    ''' <summary>
    ''' Reuses the band's pending add row when there is one, because a band allows only one pending
    ''' row, and otherwise adds a row. It then stamps the template GUID, a fresh group GUID and the
    ''' current record's GUID. The caller must call FinalizeAdd.
    ''' </summary>
    Private Function DoDropFiles_AddNewGroup(templateGUID As Guid) As UniqueRowManager
        Dim newRowManager As UniqueRowManager

        If Me.m_treeFiles.PrimaryBand.PendingAddRow IsNot Nothing Then
            'Can only have 1 pending row per band at one time.
            newRowManager = Me.m_treeFiles.PrimaryBand.PendingAddRow
        Else
            newRowManager = Me.m_treeFiles.AddRow()
        End If

        newRowManager.UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaTemplateGUID, False), templateGUID)
        newRowManager.UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.GUID, False), System.Guid.NewGuid)
        newRowManager.UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaMainProjectGUID, False), Me.GuidFieldValue)

        Return newRowManager
    End Function

    ''' <summary>
    ''' True means skip the file. The bare file name, with its path stripped, is compared with the
    ''' Filename column of every row in helper.ParentCollection. This is exact string equality under
    ''' VB's default binary comparison: C:\in\Jan.csv matches an existing "Jan.csv" but not
    ''' "jan.csv".
    ''' </summary>
    Private Function DoDropFiles_FileIsDuplicate(helper As DropTreeHelper, sourcePathAndFileName As String) As Boolean
        'PURPOSE: Determines if the file should be skipped due to being duplicate.
        Dim sourceFilename As String = Unique.Utilities.FileHelperFunctions.ReturnFileNameFromFullPath(sourcePathAndFileName, True)
        Dim fileColumn As String = Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.Filename, False)

        'Perform test for duplicate file name.
        For Each row As Infragistics.Win.UltraWinDataSource.UltraDataRow In helper.ParentCollection
            Dim upRowMan As UniqueRowManager = helper.TreeController.GetRowManager(row)

            If upRowMan.RelatedDataRow.Item(fileColumn).ToString = sourceFilename Then
                'Found duplicate filename with same Group Name.
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Fills a new file row: folder path and bare file name from the dropped path, status
    ''' Not_Started, and the current record's GUID as the group key.
    ''' </summary>
    Private Sub DoDropFiles_UpdateRow(newRowManager As UniqueRowManager, sourcePathAndFileName As String)
        Dim sourceFolderPath As String = Unique.Utilities.FileHelperFunctions.GetPathFromFullPathAndFile(sourcePathAndFileName)
        Dim sourceFilename As String = Unique.Utilities.FileHelperFunctions.ReturnFileNameFromFullPath(sourcePathAndFileName, True)

        Dim pathColumn As String = Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.OriginalFilePath, False)
        Dim fileColumn As String = Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.Filename, False)

        'Add the folder name and file name to the final row (we no longer add group name to this row).
        newRowManager.UpdateFieldIfFound(pathColumn, sourceFolderPath)
        newRowManager.UpdateFieldIfFound(fileColumn, sourceFilename)
        ' Not_Started is the status that ImportFiles_DoImport selects for upload; it is stored as
        ' a Byte.
        newRowManager.UpdateFieldIfFound(Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.Status, False), CByte(Unique.DTO.Table.VendorMediaImportProjectFile.Status.Not_Started))
        ' The file's group key is the GUID of the record this form is editing, not a group row
        ' from the tree.
        Dim groupGuid As Object = GuidFieldValue
        newRowManager.UpdateFieldIfFound(Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaProjectGroupGUID, False), groupGuid)
    End Sub
#End Region

#Region "* IMPORT PROCESS *"
    ''' <summary>
    ''' Doubles as the busy flag: non-Nothing means a run is active, so RunExtendedProcess refuses
    ''' to start another and FormClosing cancels the close.
    ''' </summary>
    Private WithEvents bgProcess As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Progress object sent with every ReportProgress call. Byte counts are kept as Long, while the
    ''' base model's Value and MaximumValue get kilobytes as Int32, so large files fit.
    ''' </summary>
    Private Class ImportProgress
        Inherits Unique.Model.ProgressModel
        Protected m_totalBytes As Long
        Protected m_longValue As Long
        Public TotalFiles As Int32
        Public CurrentFile As Int32
        Public FileName As String
        ''' <summary>
        ''' Bytes counted for the previous batch and for the batch being built, and the running
        ''' total sent for the current file; ImportFiles_DoImport_UploadRawDataRows_UpdateProgress
        ''' rotates them.
        ''' </summary>
        Public LastPacketSize As Long
        Public ThisPacketSize As Long
        Public TotalBytesSent As Long


        ''' <summary>
        ''' Builds the two progress lines, e.g. "Uploading file 2 of 5: Jan.csv" and "Transferred
        ''' 1200 bytes of 5000".
        ''' </summary>
        Public Sub UpdateStatusText()
            Me.GroupText = "Uploading file " & Me.CurrentFile.ToString & " of " & Me.TotalFiles.ToString & ": " & Me.FileName
            Me.ItemText = "Transferred " & Me.ValueInBytes.ToString & " bytes of " & Me.TotalBytes.ToString
        End Sub
        ''' <summary>
        ''' Whole percent of bytes done; 2,500 of 10,000 gives 25. It is called only after
        ''' ImportFiles_DoImport has checked that TotalBytes is not zero.
        ''' </summary>
        Public ReadOnly Property PercentProgress As Int32
            Get
                Return CType(Me.m_longValue / Me.m_totalBytes * 100, Int32)
            End Get
        End Property
        ''' <summary>
        ''' Setting the byte count also sets ValueInKB to bytes \ 1000, capped at Integer.MaxValue;
        ''' 2,500,000 bytes gives 2500.
        ''' </summary>
        Public Property ValueInBytes As Long
            Get
                Return Me.m_longValue
            End Get
            Set(value As Long)
                Me.m_longValue = value
                Me.ValueInKB = CType(Math.Min(Me.m_longValue \ 1000, Integer.MaxValue), Integer)
            End Set
        End Property
        ''' <summary>
        ''' Also sets MaximumValue in kilobytes the same way; a 500-byte total gives 0, which the
        ''' MaximumValue setter raises to 1.
        ''' </summary>
        Public Property TotalBytes As Long
            Get
                Return Me.m_totalBytes
            End Get
            Set(value As Long)
                Me.m_totalBytes = value
                Me.MaximumValue = CType(Math.Min(Me.m_totalBytes \ 1000, Integer.MaxValue), Integer)
            End Set
        End Property

        Public Property ValueInKB As Int32
            Get
                Return MyBase.Value
            End Get
            Set(value As Int32)
                MyBase.Value = value
            End Set
        End Property
        ''' <summary>
        ''' Keeps the maximum at least 1, so totals under 1000 bytes never produce a zero maximum.
        ''' </summary>
        Public Overrides Property MaximumValue As Int32
            Get
                Return MyBase.MaximumValue
            End Get
            Set(value As Int32)
                MyBase.MaximumValue = Math.Max(value, 1)
            End Set
        End Property

        ''' <summary>
        ''' Summary text; a zero byte total gives the no-data message instead of counts.
        ''' </summary>
        Public Function FinalResultsMessage() As String
            If Me.TotalBytes = 0 Then
                Return "There was no data to transfer."
            End If
            Return "File transfer complete.  " & Me.TotalFiles.ToString & " files containing " & Me.TotalBytes.ToString & " bytes of data were transferred."
        End Function

        Public Sub New()
        End Sub
    End Class
    ''' <summary>
    ''' Shape of a unit of background work; RunExtendedProcess passes it to the worker as the
    ''' argument, and bgProcess_DoWork invokes it.
    ''' </summary>
    Private Delegate Sub RunExtendedProcessDelegate(sender As Object, e As DoWorkEventArgs)
    ''' <summary>
    ''' Only one run at a time. It creates a worker that reports progress and supports cancellation,
    ''' binds a new progress form to it, and starts it with the delegate as the argument.
    ''' </summary>
    Private Sub RunExtendedProcess(process As RunExtendedProcessDelegate)
        If Me.bgProcess IsNot Nothing Then
            DisplayMessage.ShowMessage("Another process is already running.  Please wait until the previous process is completed.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If
        Me.bgProcess = New System.ComponentModel.BackgroundWorker()
        Me.bgProcess.WorkerReportsProgress = True
        Me.bgProcess.WorkerSupportsCancellation = True
        Me.m_frmProgress = New FrmTransferProgress()
        Me.m_frmProgress.WorkerProcess = Me.bgProcess
        Me.bgProcess.RunWorkerAsync(process)

    End Sub

#End Region

#Region "* IMPORT FILES PROCESS *"
    ''' <summary>
    ''' Fetches every row from the server first, so the primary table holds every file row before
    ''' statuses are scanned; if the fetch fails, no worker starts.
    ''' </summary>
    Friend Sub ImportFiles()
        If Not Me.m_treeFiles.FetchAllDataFromServer(Nothing, True) Then Exit Sub
        Me.RunExtendedProcess(AddressOf Me.ImportFiles_DoImport)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Not_Started rows are copied out, turned into a file list and
    ''' totalled. Each file's status is read again from the server, and the file is uploaded only if
    ''' it is still Not_Started. It is marked Importing before its lines are sent and Completed with
    ''' the line count afterwards.
    ''' </summary>
    Private Sub ImportFiles_DoImport(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim progress As New ImportProgress()
        Dim schImportFile As New Schema.VendorMediaImportProjectFile()
        Dim schFilesStatus As String = schImportFile.Fn(Schema.VendorMediaImportProjectFile.Fields.Status, False)
        'Set vals:
        Dim Helper As New VendorMediaHelper()
        ' Clone copies the columns only, giving an empty table with the same schema to collect the
        ' selected rows.
        Dim dRawTable As DataTable = Me.m_treeFiles.PrimaryBand.PrimaryDataTable.Clone
        Dim lstFileInfo As List(Of VendorMediaHelper.ImportFileInfo)
        'Keep only the files that have not been imported yet.
        For Each row As DataRow In Me.m_treeFiles.PrimaryBand.PrimaryDataTable.Rows
            ' Only Not_Started rows are kept; rows in any other status are left out of the import.
            If CInt(row.Item(schFilesStatus)) = Unique.DTO.Table.VendorMediaImportProjectFile.Status.Not_Started Then dRawTable.ImportRow(row) Else Continue For
        Next
        ' Turns the filtered rows into ImportFileInfo entries whose path, name, size and file GUID
        ' drive the upload below.
        lstFileInfo = Helper.GetFileList(dRawTable, Me.SchFiles, True)
        progress.TotalFiles = lstFileInfo.Count
        progress.TotalBytes = Me.ImportFiles_DoImport_GetTotalByteSize(lstFileInfo)
        ' The progress object is set as the result before any upload, so the completion handler
        ' receives it even when nothing is sent.
        e.Result = progress
        ' With no bytes to send, no upload happens; the follow-up server step and the refresh
        ' are left to bgProcess_RunWorkerCompleted.
        If progress.TotalBytes = 0 Then
            Exit Sub
        Else

            progress.UpdateStatusText()
            Me.bgProcess.ReportProgress(progress.PercentProgress, progress)
            Dim dsFiles As DataSet
            Dim rowcount As Integer


            For Each File As VendorMediaHelper.ImportFileInfo In lstFileInfo
                ' A fresh server read of this file's row; its first row is checked again and then
                ' reused by both SetFileStatus calls.
                dsFiles = Me.GetFileStatus(File)
                If CType(dsFiles.Tables(0).Rows(0).Item(schFilesStatus), Unique.DTO.Table.VendorMediaImportProjectFile.Status) = Unique.DTO.Table.VendorMediaImportProjectFile.Status.Not_Started Then
                    Call Me.SetFileStatus(File, Unique.DTO.Table.VendorMediaImportProjectFile.Status.Importing, dsFiles)
                    progress.FileName = File.FileName
                    ' Counts only files actually uploaded, while TotalFiles counts every file
                    ' selected, so "file 2 of 5" can skip numbers.
                    progress.CurrentFile += 1
                    rowcount = Me.ImportFiles_DoImport_UploadRawDataRows(File, progress)
                    Me.SetFileStatus(File, Unique.DTO.Table.VendorMediaImportProjectFile.Status.Completed, dsFiles, rowcount)
                    ' Cancellation is checked only after a file completes, so the current file
                    ' always finishes; the result is replaced so the completion handler sees it
                    ' instead of the progress object.
                    If Me.bgProcess.CancellationPending Then
                        e.Result = New Unique.Utilities.UniqueException("Process cancelled.")
                        Exit For
                    End If
                    System.Threading.Thread.Sleep(500) 'Sleep for 500 milliseconds to update Status: the progress bar updates at 95 milliseconds.
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Called from the completion handler's Finally block after every run, whether it succeeded,
    ''' failed or was cancelled: it shows a message, runs the server-side import step, then
    ''' refreshes the parent form.
    ''' </summary>
    Private Sub ImportFiles_IfDoesExist()
        DisplayMessage.ShowMessage("Importing...", MsgBoxStyle.OkOnly, Nothing)
        Me.RunCESForVendorMediaImport()
        Me.Call_Back()
    End Sub
    ''' <summary>
    ''' SELECT of one import file row by its GUID; the returned DataSet is read at Tables(0).Rows(0)
    ''' by callers, so exactly one matching row is expected.
    ''' </summary>
    Private Function GetFileStatus(File As VendorMediaHelper.ImportFileInfo) As DataSet
        Dim state As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.SELECT")
        Dim schFile As New Schema.VendorMediaImportProjectFile
        Dim idColumnName As String = schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.Status, False)
        Dim dateImportedColumnName As String = schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.GUID, False)

        state.HashTable.Item("GUID") = File.VendorMediaImportFileGUID
        WinController.TransferControl(state)
        Return CType(state.HashTable.Item("DataSet"), System.Data.DataSet)
    End Function
    ''' <summary>
    ''' Writes the status into the first row and sends an UPDATE. When rowCount is positive,
    ''' TotalRows gets it and the imported, unbilled and invalid counts are reset to 0; a 2,500-line
    ''' file stores TotalRows 2500. AcceptChanges afterwards lets the same DataSet carry the next
    ''' status update.
    ''' </summary>
    Private Sub SetFileStatus(File As VendorMediaHelper.ImportFileInfo, FileStatus As Unique.DTO.Table.VendorMediaImportProjectFile.Status, dSet As DataSet, Optional rowCount As Integer = 0)
        Dim state As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.UPDATE")
        Dim schFile As New Schema.VendorMediaImportProjectFile
        Dim statusColumnName As String = schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.Status, False)
        Dim rowsImportedProjectColumnName As String = schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.TotalRowsImported, False)
        Dim rowsInvalidColumnName As String = schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.InvalidRows, False)
        Dim rowsInvalidCompanyColumnName As String = schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.TotalRows, False)
        Dim rowsUnbilledColumnName As String = schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.UnbilledRows, False)
        dSet.Tables(0).Rows(0).Item(statusColumnName) = FileStatus
        If rowCount > 0 Then
            dSet.Tables(0).Rows(0).Item(rowsInvalidCompanyColumnName) = rowCount
            dSet.Tables(0).Rows(0).Item(rowsImportedProjectColumnName) = 0
            dSet.Tables(0).Rows(0).Item(rowsUnbilledColumnName) = 0
            dSet.Tables(0).Rows(0).Item(rowsInvalidColumnName) = 0
        End If
        state.HashTable.Item("DataSet") = dSet
        WinController.TransferControl(state)
        dSet.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Reads the file as text, one line per raw row: a new GUID, a zero-based row number, the line
    ''' text and the file's GUID. Batches are sent every rowNumberPerModelState rows, and any
    ''' remainder is sent at the end. It returns the total number of lines read.
    ''' </summary>
    Private Function ImportFiles_DoImport_UploadRawDataRows(file As VendorMediaHelper.ImportFileInfo, myProgress As ImportProgress) As Int32
        'PURPOSE: Read the file line by line - each line being one record.  Insert into the RawDataRow.
        Dim myUniqueGuid As Guid = file.VendorMediaImportFileGUID
        Dim schRaw As New Schema.VendorMediaImportProjectFileRawDataRow()
        Dim guidColumn As String = schRaw.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.GUID, False)
        Dim dataColumn As String = schRaw.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Data, False)
        Dim rowNumberColumn As String = schRaw.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.Row_Number, False)
        Dim fileColumn As String = schRaw.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.VendorMediaImportFileGUID, False)
        Dim newRow As DataRow
        Dim rowCount As Integer = 0
        Dim rowNumber As Integer = 0

        Using file2 As New System.IO.StreamReader(file.FullPathAndName)
        Dim lineOfInputData As String

        myProgress.LastPacketSize = 0
        myProgress.ThisPacketSize = 0
        myProgress.TotalBytesSent = 0

        Dim dRawTable As DataTable = Nothing
        Do Until file2.EndOfStream
            ' A new table is started after every flush, so each INSERT carries only its own batch
            ' and earlier rows are never resent.
            If rowCount = 0 Then dRawTable = Schema.Helpers.Utility.GetDataTableFromSchema(schRaw, False, False)

            lineOfInputData = file2.ReadLine()
            ' Len counts characters without the line terminator, so the per-batch counts fall
            ' short of the file size; the correction after the last batch makes up the difference.
            myProgress.ThisPacketSize += Len(lineOfInputData)

            newRow = dRawTable.NewRow()
            newRow.Item(guidColumn) = System.Guid.NewGuid
            ' Row numbers keep counting across batches: the first batch holds 0-999 and the second
            ' 1000-1999.
            newRow.Item(rowNumberColumn) = rowNumber
            newRow.Item(dataColumn) = lineOfInputData
            newRow.Item(fileColumn) = myUniqueGuid
            dRawTable.Rows.Add(newRow)

            rowCount += 1
            rowNumber += 1
            'FILTER 1000 AND COMMIT AT CERTAIN POINT.
            If rowCount = Me.rowNumberPerModelState Then
                Me.ImportFiles_DoImport_UploadRawDataRows_TransferToServer(dRawTable)

                Me.ImportFiles_DoImport_UploadRawDataRows_UpdateProgress(myProgress)
                rowCount = 0
            End If
        Loop
        ' Sends the final partial batch, e.g. the last 500 lines of a 2,500-line file.
        If rowCount > 0 Then
            Me.ImportFiles_DoImport_UploadRawDataRows_TransferToServer(dRawTable)
            Me.ImportFiles_DoImport_UploadRawDataRows_UpdateProgress(myProgress)
            ' Adds to the last step the bytes left after TotalBytesSent, using the file's
            ' SizeInBytes; for example, a 10,000-byte file with 9,700 counted adds 300 to the
            ' last batch's count.
            myProgress.LastPacketSize += file.SizeInBytes - myProgress.TotalBytesSent
            ' Because each update adds the previous step's LastPacketSize, the calls for one file
            ' add exactly SizeInBytes to ValueInBytes. With batches counted 1000 and 500 and a
            ' 1,600-byte file, the calls add 0, then 1000, then 500 plus 100.
            Me.ImportFiles_DoImport_UploadRawDataRows_UpdateProgress(myProgress)
        End If
        End Using
        ' The line count, which SetFileStatus stores as TotalRows.
        Return rowNumber
    End Function

    ''' <summary>
    ''' Progress lags one step: ValueInBytes gets the previous step's amount, then the current batch
    ''' is added to TotalBytesSent and becomes LastPacketSize for the next call.
    ''' </summary>
    Private Sub ImportFiles_DoImport_UploadRawDataRows_UpdateProgress(myProgress As ImportProgress)
        myProgress.ValueInBytes += myProgress.LastPacketSize
        myProgress.UpdateStatusText()
        myProgress.TotalBytesSent += myProgress.ThisPacketSize
        myProgress.LastPacketSize = myProgress.ThisPacketSize
        myProgress.ThisPacketSize = 0
        Me.bgProcess.ReportProgress(myProgress.PercentProgress, myProgress)
    End Sub

    ''' <summary>
    ''' Sends one batch of raw rows as a single INSERT request, with action logging turned off.
    ''' </summary>
    Private Sub ImportFiles_DoImport_UploadRawDataRows_TransferToServer(dRawTable As DataTable)
        Dim state As New Unique.Utilities.ModelState("VendorMediaImportProjectFileRawDataRow.INSERT")
        state.LogAction = False
        state.HashTable("DataTable") = dRawTable
        WinController.TransferControl(state)
    End Sub

    ''' <summary>
    ''' Sums the files' sizes in a Long, so totals beyond the Int32 range do not overflow.
    ''' </summary>
    Private Function ImportFiles_DoImport_GetTotalByteSize(lstFiles As List(Of VendorMediaHelper.ImportFileInfo)) As Long
        Dim longByteCount As Long = 0
        For Each fileInfo As VendorMediaHelper.ImportFileInfo In lstFiles
            longByteCount += fileInfo.SizeInBytes
        Next
        Return longByteCount
    End Function

    ''' <summary>
    ''' Asks the server to mark the given file for retry, passing its GUID.
    ''' </summary>
    Private Sub ChangeStatusFileToRetry(p_fileGUID As System.Guid)
        Dim state As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.UPDATE.RetryFailedRowInProject")
        state.HashTable("GUID") = p_fileGUID
        WinController.TransferControl(state)
    End Sub
#End Region

#Region "*  ADD FILES TO IMPORT  *"
    ''' <summary>
    ''' Refused when the group is disabled, using the same DBNull-or-False rule as
    ''' LoadDetails_AfterLoad. Otherwise the user picks one or more existing files, which go through
    ''' the same add path as a Windows drop. Errors are shown in an error form.
    ''' </summary>
    Friend Sub AddFilesToImport()
        'PURPOSE: Public interface for calling the select files option.
        If Not (IsDisable Is DBNull.Value OrElse CBool(IsDisable) = False) Then
            DisplayMessage.ShowMessage("Files cannot be added since the template is disabled.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If

        Try
            Using openfile As New OpenFileDialog()
                openfile.AddExtension = True
                openfile.CheckFileExists = True
                openfile.Multiselect = True
                openfile.Title = "Select file or files to import"

                If openfile.ShowDialog(Me) = DialogResult.OK Then
                    ' Focus is moved to the detail control before rows are added to the tree.
                    Me.amcDetails.Focus()
                    Me.AddFilesToImport_DoAdd(openfile.FileNames)
                End If
            End Using
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Question, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a DropTreeHelper from the active row and the chosen paths, then runs
    ''' DoDropFiles_DoDrop as a real drop; None or a failed initialization is reported in a message.
    ''' </summary>
    Private Sub AddFilesToImport_DoAdd(files As String())
        Dim dropDestGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.m_treeFiles.ActiveRow
        Dim helper As DropTreeHelper
        Dim dropEffect As DragDropEffects

        If dropDestGridRow IsNot Nothing Then
            'NOTE: We needed the TREE controllers ACTIVE ROW to determine if inserting at the top level or a lower level.
            '       Now that we have this information, determine if the drop row should be the parent row so that the 
            '       group can either be created new (if add row) or updated for an existing row.
            If dropDestGridRow.HasParent Then dropDestGridRow = dropDestGridRow.ParentRow
        End If
        helper = New DropTreeHelper(Me.m_treeFiles, dropDestGridRow, files, True)

        If Not helper.InitializeDrop Then
            DisplayMessage.ShowMessage("Failed to initialize the file drop manager.  The system failed to add the selected files.", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If

        dropEffect = DoDropFiles_DoDrop(helper, True)
        If dropEffect = DragDropEffects.None Then
            DisplayMessage.ShowMessage("Failed to add files to the grid.  The system failed to add the selected files.", MsgBoxStyle.Exclamation, Nothing)
            Exit Sub
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Opens a template add form, filtered to the current vendor when a VendorGUID is set. If
    ''' ShowAddNewForm returns False, the form is disposed and forgotten. Otherwise it stays tracked
    ''' until its FormClosed event, which refreshes the template dropdown.
    ''' </summary>
    Friend Sub CreateNewTemplate()
        If Me.CreateNewTemplate_Precheck = False Then Exit Sub
        Try
            m_frmTemplate = New FrmVendorMediaTemplateMain(Nothing, 0, Nothing)
            ' Reads the vendor through the form's indexer; Guid.Empty means no vendor, and the
            ' filter field then stays empty.
            Dim newGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(Me(Me.SchTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.VendorGUID, False), True, False))
            Dim filterField As String = String.Empty
            If newGuid <> Guid.Empty Then
                filterField = Me.SchTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.VendorGUID, False)
            End If
            If Not m_frmTemplate.ShowAddNewForm(newGuid, filterField) Then
                Me.m_frmTemplate.Dispose()
                Me.m_frmTemplate = Nothing
            End If

        Catch ex As Exception
            Me.m_frmTemplate = Nothing
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only one template form is allowed; if one is already open it is brought to the front
    ''' instead.
    ''' </summary>
    Private Function CreateNewTemplate_Precheck() As Boolean
        If Me.m_frmTemplate IsNot Nothing Then
            DisplayMessage.ShowMessage("Please finish and close the current template before creating a new template.", MsgBoxStyle.Information, Nothing)
            Me.m_frmTemplate.BringToFront()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Clears the tracked form only if it is the one that closed, then flags the template column's
    ''' dropdown for reload so a newly saved template shows up.
    ''' </summary>
    Private Sub m_frmTemplate_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles m_frmTemplate.FormClosed
        If sender Is m_frmTemplate Then Me.m_frmTemplate = Nothing
        Dim columnNameGroupTemplate As String = Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaTemplateGUID, False)
        Me.m_treeFiles.PrimaryBand.DropdownNeedsRefresh(columnNameGroupTemplate)
    End Sub

#Region "* COMMON *"
    ''' <summary>
    ''' Group schema taken from the group action's display list; it needs m_actionGroup, which is
    ''' set when the files are loaded.
    ''' </summary>
    Private ReadOnly Property SchGroup() As Schema.VendorMediaImportProjectGroup
        Get
            Return CType(Me.m_actionGroup.DisplayList, Display.Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProjectGroup)).SchemaRef
        End Get
    End Property

    Private ReadOnly Property SchFiles As Schema.VendorMediaImportProjectFile
        Get
            Return CType(Me.m_actionFiles.DisplayList, Display.Interfaces.DisplayItemBase(Of Schema.VendorMediaImportProjectFile)).SchemaRef
        End Get
    End Property

    ''' <summary>
    ''' Creates the template action on first use, so the template schema is available without a
    ''' load.
    ''' </summary>
    Private ReadOnly Property SchTemplate As Schema.VendorMediaImportTemplate
        Get
            If Me.m_actionTemplates Is Nothing Then Me.m_actionTemplates = New Actions.VendorMediaImportTemplate()
            Return CType(Me.m_actionTemplates.DisplayList, Display.Interfaces.DisplayItemBase(Of Schema.VendorMediaImportTemplate)).SchemaRef
        End Get
    End Property

    ''' <summary>
    ''' Invokes the delegate passed to RunWorkerAsync. Exceptions are caught and stored in e.Result
    ''' rather than thrown, so the completion handler reads failures from e.Result. An argument of
    ''' any other type yields an ApplicationException result.
    ''' </summary>
    Private Sub bgProcess_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgProcess.DoWork
        'NOTE: According to MS, this event is fired on a separate, dedicated, thread.
        'Code was modeled from: http://www.codeproject.com/Articles/99785/Multithreaded-UI-Made-Easy--BackgroundWorker
        Try
            If TypeOf e.Argument Is RunExtendedProcessDelegate Then
                Dim process As RunExtendedProcessDelegate = CType(e.Argument, RunExtendedProcessDelegate)
                process.Invoke(sender, e)
            Else
                e.Result = New ApplicationException("Invalid process handle for background worker process.")
            End If
        Catch ex As Exception
            e.Result = ex
        End Try

    End Sub
    ''' <summary>
    ''' Disposes and clears the worker and closes the progress form first, so a new run can start
    ''' and the form can close. An exception result is shown in an error form. The Finally block
    ''' always clears both references and runs ImportFiles_IfDoesExist, even after an error.
    ''' </summary>
    Private Sub bgProcess_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgProcess.RunWorkerCompleted
        Try
            Me.bgProcess.Dispose()
            Me.bgProcess = Nothing
            Me.m_frmProgress.Close()
            If TypeOf e.Result Is Exception Then
                Dim ex As Exception = DirectCast(e.Result, Exception)
                DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                Exit Try
            End If
            If TypeOf e.Result Is ImportProgress Then
                Dim progress As ImportProgress = DirectCast(e.Result, ImportProgress)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        Finally
            Me.bgProcess = Nothing
            m_frmProgress = Nothing
            Call ImportFiles_IfDoesExist()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Every row added through the tree gets the current record's GUID as its main project GUID.
    ''' </summary>
    Private Sub m_treeFiles_AfterRowAdded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeFiles.AfterRowAdded
        Dim columnNameMainProjectGUID As String = Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaMainProjectGUID, False)
        e.rowManagerForNewRow.UpdateFieldIfFound(columnNameMainProjectGUID, Me.GuidFieldValue)
    End Sub

    ''' <summary>
    ''' Drops the reference to the template form when this form closes; the template form itself is
    ''' not closed here.
    ''' </summary>
    Private Sub FrmVendorMediaImportDetail_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Me.m_frmTemplate = Nothing
    End Sub

    ''' <summary>
    ''' Closing is cancelled while a background run is active.
    ''' </summary>
    Private Sub FrmVendorMediaImportDetail_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.bgProcess IsNot Nothing Then
            DisplayMessage.ShowMessage("There is a process currently running.  Please cancel that process before continuing.", MsgBoxStyle.Information, Nothing)
            e.Cancel = True
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' A double-click on a primary band row opens the raw data list for that file's GUID; Call_Back
    ''' is passed so that form can refresh the parent list.
    ''' </summary>
    Private Sub m_treeFiles_DoubleClickRow(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeFiles.DoubleClickRow
        If e.RelatedBand Is Me.m_treeFiles.PrimaryBand Then
            Dim fileGuid As System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.RowManager.RelatedDataRow.Item("GUID"))
            Dim frmRaw As New FrmVendorMediaImportRawDataListMain(AddressOf Me.Call_Back)
            frmRaw.ShowForm(fileGuid)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the parent list form; ParentForm must be a FrmVendorMediaGroupListMain, otherwise
    ''' the DirectCast or the call fails.
    ''' </summary>
    Private Sub Call_Back()
        Dim x As FrmVendorMediaGroupListMain = DirectCast(Me.ParentForm, FrmVendorMediaGroupListMain)
        x.RefreshForm()
    End Sub

    ''' <summary>
    ''' Checks the active file row on the server, passing its GUID as "ProjectGUID". It refuses when
    ''' the result is not valid, the file is not imported yet, or it has already been billed.
    ''' Otherwise it asks for confirmation before sending the roll-back request. ActiveRowManager
    ''' must be set.
    ''' </summary>
    Friend Sub Roll_Back_Media_File_Import()
        Dim fileGuid As System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(Me.m_treeFiles.ActiveRowManager.RelatedDataRow.Item("GUID"))
        Dim state As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.LIST.FileHasEverBeenBilled")

        state.HashTable.Add("ProjectGUID", fileGuid)
        WinController.TransferControl(state)
        If CBool(state.HashTable("IsValid")) = False Then
            DisplayMessage.ShowMessage("Please choose the right project file you want to roll back.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If
        Dim name As String = state.HashTable("Name").ToString
        If CBool(state.HashTable("IsImported")) = False Then
            DisplayMessage.ShowMessage("The project file " & name & " you've chosen has not been imported yet.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        ElseIf CBool(state.HashTable("IsBilled")) = True Then
            DisplayMessage.ShowMessage("The project file " & name & " you've chosen has been billed already.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        Else
            Dim return_value As MsgBoxResult = DisplayMessage.ShowMessage("Are you sure you want to roll back the imported file: " & name & "?", MsgBoxStyle.YesNo, Nothing)
            If return_value = MsgBoxResult.Yes Then
                Do_DeleteFileImports(fileGuid)
            Else
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the active row's GUID, or Guid.Empty after a message when no row is active.
    ''' </summary>
    Friend Function GetProjectFileGUID() As System.Guid
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.m_treeFiles.ActiveRow
        If row Is Nothing Then
            DisplayMessage.ShowMessage("Please choose the right project file you want to roll back.", MsgBoxStyle.OkOnly, Nothing)
            Return Guid.Empty
        End If

        Dim groupfileguid As System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells("GUID").Value)
        Return groupfileguid
    End Function

    ''' <summary>
    ''' Sends the roll-back request for one imported file, keyed by its GUID.
    ''' </summary>
    Private Sub Do_DeleteFileImports(ByVal fileGUID As System.Guid)
        Dim state As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.UPDATE.RollBackImportedFile")
        state.HashTable.Add("ProjectGUID", fileGUID)
        WinController.TransferControl(state)
    End Sub

    ''' <summary>
    ''' Asks the server whether this record has any file left to import; the answer is the "IsValid"
    ''' entry.
    ''' </summary>
    Private Function somethingToImport() As Boolean
        Dim state As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.LIST.DoesFileExistToImport")
        state.HashTable.Add("ProjectGUID", Me.GuidFieldValue)
        WinController.TransferControl(state)
        Return CBool(state.HashTable("IsValid"))
    End Function

    ''' <summary>
    ''' Runs the server-side import step that ImportFiles_IfDoesExist triggers after each upload
    ''' run.
    ''' </summary>
    Private Sub RunCESForVendorMediaImport()
        Dim state = New Unique.Utilities.ModelState("VendorMediaImportProjectFile.INSERT.RunCESForVendorMediaImport")
        WinController.TransferControl(state)
    End Sub

#Region "Drop down management for Vendor media details"
    ''' <summary>
    ''' A vendor change reloads the template list for that vendor. A template change copies the
    ''' selected item's display text into Import_Name.
    ''' </summary>
    Private Sub amcSubFormDerived_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcSubFormDerived.GridAfterCellUpdate
        'PURPOSE: Updates the template drop down to only list the templates that coorispond to the given vendor.
        If e.Cell.Column.Key = Schema.View.VendorMediaImportProjectGroupList.Fields.VendorGUID.ToString Then
            ' The cell value is converted to its string form before being turned into a Guid.
            Dim id As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(CObj(e.Cell.Value).ToString())
            Me.UpdateDropDowns(id, e)
        ElseIf e.Cell.Column.Key = Schema.View.VendorMediaImportProjectGroupList.Fields.TemplateGUID.ToString Then
            Dim vl As Infragistics.Win.IValueList = e.Cell.Row.Cells(Schema.View.VendorMediaImportProjectGroupList.Fields.TemplateGUID.ToString).ValueList
            ' Reads the text at the value list's selected index, so the list must have a current
            ' selection when the template cell changes.
            e.Cell.Row.Cells.Item(Schema.View.VendorMediaImportProjectGroupList.Fields.Import_Name.ToString).Value = vl.GetText(vl.SelectedItemIndex)
        End If
    End Sub

    ''' <summary>
    ''' Requests the vendor's templates, passing the template column key as "Name", and builds a
    ''' value list from the first returned table.
    ''' </summary>
    Private Sub UpdateDropDowns(VendorGUID As System.Guid, e As Infragistics.Win.UltraWinGrid.CellEventArgs)
        Dim propColString As String = Schema.View.VendorMediaImportProjectGroupList.Fields.TemplateGUID.ToString
        Dim state As New Unique.Utilities.ModelState("VendorMediaImportTemplate.LIST.ListTemplateByVendor")
        state.HashTable("GUID") = VendorGUID
        state.HashTable("Name") = e.Cell.Row.Cells(propColString).Column.Key
        WinController.TransferControl(state)

        'Set datatable to dataview.  Set view to dropdown.  Set cell related to the wrong dropdown to the one selected.
        Dim dSet As DataSet = CType(state.HashTable("DataSet"), DataSet)
        Dim tableName As String = dSet.Tables(0).TableName
        Dim value As Infragistics.Win.IValueList

        value = Displays.BuildDropdownFromDataTable(dSet.Tables(0), Nothing, Infragistics.Win.UltraWinGrid.ColumnStyle.Default)
        ' The template value is cleared before the new list is attached, so a template belonging
        ' to the previous vendor does not stay selected.
        e.Cell.Row.Cells(propColString).Value = DBNull.Value
        e.Cell.Row.Cells(propColString).ValueList = value

    End Sub
#End Region

End Class
