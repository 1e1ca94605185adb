' Edits one vendor media import project and uploads its files to the server. The form shows two
' grid trees: templates for the project's vendor, and file groups with their files in a child
' band. Files reach the file tree by dropping them from Windows, by dragging templates or file
' rows, or through the open-file dialog, and all of these go through DoDropFiles_DoDrop. Saving
' writes the base record first, then each tree that has changes. ImportFiles runs on a
' BackgroundWorker that reads each file with status 0 line by line and sends the lines to the
' server in batches of rowNumberPerModelState raw rows, updating the file's status around each
' upload. While bgProcess is not Nothing it acts as the busy flag: it blocks a second process and
' blocks closing the form.
Imports UniqueWPFToolKit
Imports Unique.CAIRS.Common.Data
Imports System.IO
Imports CAIRS.ControlUtilities.GuiFunctions
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
Imports System.ComponentModel
Imports Unique.Utilities

Imports Unique.CAIRS.Common

Public Class FrmVendorMediaImportDetail
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Passed as the argument of RunWorkerAsync; bgProcess_DoWork checks for this type and invokes
    ''' it on the worker thread with the DoWork arguments, so the process can set e.Result itself.
    ''' </summary>
    Private Delegate Sub RunExtendedProcessDelegate(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

#Region " Variables "

    ''' <summary>
    ''' Drop destination on the template grid; the constructor sets it to accept Windows files.
    ''' </summary>
    Private WithEvents m_dropTemplate As DragDrop.DropDestination
    ''' <summary>
    ''' Drop destination on the project-files grid; its DragOver, DragDrop and DragLeave events
    ''' drive the whole file-drop logic below.
    ''' </summary>
    Private WithEvents m_dropFiles As DragDrop.DropDestination

    ''' <summary>
    ''' Rebuilt by LoadDetails_AfterLoad_Templates on each load or vendor change; the old controller
    ''' is disposed first.
    ''' </summary>
    Private WithEvents m_treeTemplates As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' Rebuilt by LoadDetails_AfterLoad_ImportFiles; it is set to Nothing when loading fails, which
    ''' is why HasChanges and saving test it for Nothing.
    ''' </summary>
    Private WithEvents m_treeFiles As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' The action objects' DisplayList.SchemaRef back SchGroup, SchFiles and SchTemplate, so those
    ''' properties need the load methods to have run first.
    ''' </summary>
    Private m_actionGroup As Unique.CAIRS.Common.Actions.VendorMediaImportProjectGroup
    Private m_actionFiles As Unique.CAIRS.Common.Actions.VendorMediaImportProjectFile
    Private m_actionTemplates As Unique.CAIRS.Common.Actions.VendorMediaImportTemplate
    ''' <summary>
    ''' Child band of the file tree; the drop dispatch compares helper.DataBand and drag-source
    ''' bands against it to tell file rows from group rows.
    ''' </summary>
    Private m_bandFiles As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand
    ''' <summary>
    ''' Non-Nothing while a new-template form opened by CreateNewTemplate is open; WithEvents lets
    ''' its FormClosed handler reload the templates.
    ''' </summary>
    Private WithEvents m_frmTemplate As FrmVendorMediaTemplateMain
    Private m_frmProgress As FrmTransferProgress
    ''' <summary>
    ''' Raw rows per INSERT transfer; RawSchemaHelper flushes its table when its counter reaches
    ''' this value, and the Excel path reads blocks of this size.
    ''' </summary>
    Private Const rowNumberPerModelState As Integer = 1000
    ''' <summary>
    ''' Each UpdateDropLocationIndicator call receives the current indicator and returns the one to
    ''' keep, so it must be stored back here after every call.
    ''' </summary>
    Private m_dropIndicator As DropLocationIndicator

#End Region

    ''' <summary>
    ''' Builds the form without any drag-and-drop wiring; only the public constructor registers the
    ''' grids as drag sources and drop targets.
    ''' </summary>
    Private Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.VendorMediaImportProject(), Nothing, False)
        InitializeComponent()
        ' Points the base form's amcDetails at the derived control, whose GridAfterCellUpdate
        ' event is handled further down.
        Me.amcDetails = Me.amcSubFormDerived
    End Sub

    ''' <summary>
    ''' deleteFunction is passed on to the base form; after InitializeComponent, the grids are wired
    ''' for dragging and dropping.
    ''' </summary>
    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New(New Unique.CAIRS.Common.Actions.VendorMediaImportProject(), deleteFunction, False)
        InitializeComponent()
        Me.amcDetails = Me.amcSubFormDerived

        ' Both grids raise SelectionDrag into UltraGrid_SelectionDrag, which picks the tree
        ' controller from the sender.
        Me.AddDragHandlers(Me.grdTemplate.uGrid)
        Me.AddDragHandlers(Me.grdProjectFiles.uGrid)

        Me.m_dropTemplate = Me.AddDropHandlers(Me.grdTemplate.uGrid)
        Me.m_dropTemplate.AllowDropFiles = True

        Me.m_dropFiles = Me.AddDropHandlers(Me.grdProjectFiles.uGrid)
        Me.m_dropFiles.AllowDropFiles = True
        ' Besides Windows files, the file grid lists the template grid and itself as row sources
        ' it takes drops from.
        Me.m_dropFiles.AllowedSourceList.Add(Me.grdTemplate.uGrid)
        Me.m_dropFiles.AllowedSourceList.Add(Me.grdProjectFiles.uGrid)

    End Sub

    ''' <summary>
    ''' Loading runs in order: the base record, then the file tree, then the templates. A failure in
    ''' the file tree stops the load with False. The Boolean returned by the template load is not
    ''' checked, so the form can finish loading with m_treeTemplates set to Nothing.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then
            Return False
        End If
        If Not Me.LoadDetails_AfterLoad_ImportFiles(detailRecordGuid) Then
            Return False
        End If
        Me.LoadDetails_AfterLoad_Templates()
        Return True
    End Function

    Private Function LoadDetails_AfterLoad_ImportFiles(ByVal detailRecordGuid As System.Guid) As Boolean

        ' Loading again replaces the controller, so the previous one is disposed before a new one
        ' is bound to the same grid.
        If Me.m_treeFiles IsNot Nothing Then
            Me.m_treeFiles.Dispose()
        End If

        'Create the Project Files Grid.
        Me.m_actionFiles = New Actions.VendorMediaImportProjectFile()
        ' m_actionGroup must exist before SchGroup is read anywhere, because SchGroup reads the
        ' schema through it.
        Me.m_actionGroup = New Actions.VendorMediaImportProjectGroup()
        Dim tm1 As New ControlUtilities.Generic.UniqueActionSet(Me.m_actionGroup, "Import Group")

        ' The primary band holds the file groups; users cannot add rows here by typing, so groups
        ' come from drops, AddNewGroup and the dialog path.
        Me.m_treeFiles = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdProjectFiles.uGrid, tm1)
        Me.m_treeFiles.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.No

        'Add the selected files as the child data.
        Dim tm As New ControlUtilities.Generic.UniqueActionSet(Me.m_actionFiles, "Import Files")
        ' The file rows become a child band under each group row, and m_bandFiles keeps that band
        ' for the drop dispatch.
        Me.m_bandFiles = Me.m_treeFiles.PrimaryBand.AddChildBand(tm, False)
        ' Adds "GUID" as the parent row search column of the file band; DoDropFiles_UpdateRow also
        ' reads the parent's "GUID" as the group key.
        Me.m_bandFiles.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem("GUID"))
        Me.m_bandFiles.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.No

        ' The tree loads by GuidFieldValue, the current record's GUID, not by the detailRecordGuid
        ' parameter. On failure the controller is disposed and left as Nothing.
        If Not Me.m_treeFiles.LoadData(GuidFieldValue) Then
            Me.m_treeFiles.Dispose()
            Me.m_treeFiles = Nothing
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Builds the template tree for the vendor of the current project; this also runs when the
    ''' vendor cell changes and after a template form closes.
    ''' </summary>
    Private Function LoadDetails_AfterLoad_Templates() As Boolean

        If Me.m_treeTemplates IsNot Nothing Then
            Me.m_treeTemplates.Dispose()
        End If

        'Create the template list.
        Me.m_actionTemplates = New Actions.VendorMediaImportTemplate()

        Dim tm As New ControlUtilities.Generic.UniqueActionSet(Me.m_actionTemplates)
        ' Clearing the modify and add keys leaves deletion as the only action on this tree;
        ' templates are created and edited in FrmVendorMediaTemplateMain instead.
        tm.ModifyActionKey = String.Empty
        tm.AddActionKey = String.Empty
        tm.DeleteActionKey = Me.m_actionTemplates.DeleteKey
        Me.m_treeTemplates = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdTemplate.uGrid, tm)
        ' Loading every row at once matters because DoDropFiles_DoDrop_DropWindowsFiles matches
        ' files against the band's DataSet, which would otherwise hold only the rows loaded so
        ' far.
        Me.m_treeTemplates.UseLoadOnDemand = False

        ' The master key is the vendor GUID read from the current record's field, so the tree
        ' lists the templates of the project's vendor.
        Dim masterGuid As Guid = GuidHelper.ObjectToGuid(Me.CurrentFieldValue(Me.SchTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.VendorGUID), True))
        If Not Me.m_treeTemplates.LoadData(masterGuid) Then
            Me.m_treeTemplates.Dispose()
            Me.m_treeTemplates = Nothing
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Reports changes if the base record or either tree has any; a tree that failed to load counts
    ''' as unchanged.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then Return True
            If Me.m_treeFiles IsNot Nothing Then
                If Me.m_treeFiles.HasChanges Then Return True
            End If
            If Me.m_treeTemplates IsNot Nothing Then
                If Me.m_treeTemplates.HasChanges Then Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The base save must succeed before either tree is saved. Each tree saves only when it has
    ''' changes, and the template tree is still saved when the file tree fails. The result is True
    ''' only if both saves succeed.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean

        Dim templatesSaved As Boolean = True
        Dim filesSaved As Boolean = True

        'MyBase will handle the saving for any top level tab items.
        If Not MyBase.SaveDetails_AfterSave Then Return False

        If Me.m_treeFiles IsNot Nothing Then
            If Me.m_treeFiles.HasChanges Then
                If Not Me.m_treeFiles.SaveData() Then filesSaved = False
            End If
        End If

        If Me.m_treeTemplates IsNot Nothing Then
            If Me.m_treeTemplates.HasChanges Then
                If Not Me.m_treeTemplates.SaveData() Then templatesSaved = False
            End If
        End If

        Return filesSaved And templatesSaved
    End Function

#Region " Drag and Drop "

    ''' <summary>
    ''' Each drag from a grid goes through UltraGrid_SelectionDrag.
    ''' </summary>
    Private Sub AddDragHandlers(ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        AddHandler uGrid.SelectionDrag, AddressOf Me.UltraGrid_SelectionDrag
    End Sub
    ''' <summary>
    ''' The destination accepts DragTreeSourceData payloads on the given grid; the caller sets file
    ''' acceptance and source lists on the object returned.
    ''' </summary>
    Private Function AddDropHandlers(ByVal uGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As DragDrop.DropDestination
        Dim dropFiles As New DragDrop.DropDestination(uGrid, GetType(DragTreeSourceData))
        Return dropFiles
    End Function

#Region " Templates "

    ''' <summary>
    ''' A fresh DropTreeHelper is built for each drag. The project-files grid uses m_treeFiles, and
    ''' any other sender, meaning the template grid, uses m_treeTemplates.
    ''' </summary>
    Private Sub UltraGrid_SelectionDrag(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim dropHelper As New DropTreeHelper()
        If sender Is Me.grdProjectFiles.uGrid Then
            dropHelper.TreeController = Me.m_treeFiles
        Else
            dropHelper.TreeController = Me.m_treeTemplates
        End If
        dropHelper.UltraGrid_SelectionDrag(sender, e)
    End Sub

#End Region

#Region " Files "

    ''' <summary>
    ''' Runs the same logic as DragOver, but with doDropAfterTest True, so the trees are actually
    ''' changed.
    ''' </summary>
    Private Sub m_dropFiles_DragDrop(ByVal sender As Object, ByVal e As DragDrop.DropDestination.DragEventArgs) Handles m_dropFiles.DragDrop
        Me.DoDropFiles(sender, e, True)
    End Sub

    ''' <summary>
    ''' Leaving the grid clears the drop indicator by passing the current one back with both flags
    ''' False.
    ''' </summary>
    Private Sub m_dropFiles_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_dropFiles.DragLeave

        Dim dropHelper As New DropTreeHelper()
        Me.m_dropIndicator = dropHelper.UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
    End Sub

    ''' <summary>
    ''' The effect returned by the test run sets the cursor; when it is None the indicator is
    ''' cleared so no marker stays over a target that is not valid.
    ''' </summary>
    Private Sub m_dropFiles_DragOver(ByVal sender As Object, ByVal e As DragDrop.DropDestination.DragEventArgs) Handles m_dropFiles.DragOver

        'Run the drop but do not perform a transfer unless the answer is true.
        e.Effect = Me.DoDropFiles(sender, e, False)
        If e.Effect = DragDropEffects.None Then
            Dim dropHelper As New DropTreeHelper()
            Me.m_dropIndicator = dropHelper.UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
        End If

    End Sub

    ''' <summary>
    ''' Test mode and commit mode share this path. With doDropAfterTest False it only works out the
    ''' effect and moves the indicator. With True it first clears the indicator and then changes the
    ''' trees. Exceptions are shown to the user and give the effect None.
    ''' </summary>
    Private Function DoDropFiles(ByVal sender As Object, ByVal e As DragDrop.DropDestination.DragEventArgs, ByVal doDropAfterTest As Boolean) As System.Windows.Forms.DragDropEffects
        Try
            Dim helper As New DropTreeHelper(Me.m_treeFiles, sender, e, True)
            If doDropAfterTest Then
                'The user is actually releasing the drag.
                Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, False, False)
            End If

            ' Returns None when InitializeDrop fails, before any dispatch to the band-specific
            ' handlers.
            If Not helper.InitializeDrop() Then
                Return DragDropEffects.None
            End If

            Return Me.DoDropFiles_DoDrop(helper, doDropAfterTest)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
        Return DragDropEffects.None

    End Function

#Region " Add to file list "

    ''' <summary>
    ''' Windows files are checked first, whatever the target band. Row drags are then sent by the
    ''' band under the cursor: group rows go to AddToGroup and file rows go to AddToFields. Anything
    ''' else yields None.
    ''' </summary>
    Private Function DoDropFiles_DoDrop(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects

        If helper.IsFileDrop Then
            'The source is a Windows drop.
            Return Me.DoDropFiles_DoDrop_DropWindowsFiles(helper, doDropAfterTest)

        ElseIf helper.DataBand Is Me.m_treeFiles.PrimaryBand Then
            Return Me.DoDropFiles_AddToGroup(helper, doDropAfterTest)

        ElseIf helper.DataBand Is Me.m_bandFiles Then
            Return Me.DoDropFiles_AddToFields(helper, doDropAfterTest)

        End If

        Return DragDropEffects.None

    End Function

    ''' <summary>
    ''' A drop onto a file row is taken only when the drag started in the file tree's own grid;
    ''' templates dropped on a file row give None.
    ''' </summary>
    Private Function DoDropFiles_AddToFields(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects

        If helper.DragData.DragObject Is helper.TreeController.m_ultraGridControl Then
            'Add the selected files as the child data.
            Return Me.DoDropFiles_AddToFiles_FromSelf(helper, doDropAfterTest)
        End If

        Return DragDropEffects.None

    End Function

    ''' <summary>
    ''' Moves file rows between groups. Dragging over one of the rows being dragged is refused.
    ''' Otherwise a commit re-parents the rows through DoDropFiles_UpdateExistingFile, and a test
    ''' run only draws the indicator.
    ''' </summary>
    Private Function DoDropFiles_AddToFiles_FromSelf(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects

        'Add the selected files as the child data.
        If helper.DragData.RowManager.RelatedBand Is Me.m_bandFiles Then
            'The source is not a primary row and is in the same grid as this form.
            If helper.IsDraggingOverDropRow() Then
                'Currently active parent row is within the selected files so copy action should be disabled.
                Return DragDropEffects.None
            End If

            If doDropAfterTest Then
                helper.MoveRowsWithinTree(AddressOf Me.DoDropFiles_UpdateExistingFile, AddressOf Me.DoDropFiles_AfterMoveFile, Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectFileGroupGUID), False)
            Else

                Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, True, True)
            End If
            Return DragDropEffects.Move
        End If

        Return DragDropEffects.None

    End Function

    ''' <summary>
    ''' Copies the drop target group's primary key into the moved file's group GUID field, which
    ''' moves the file under that group.
    ''' </summary>
    Private Sub DoDropFiles_UpdateExistingFile(ByVal helper As DropTreeHelper, ByVal rowToUpdate As UniqueRowManager)
        helper.UpdateRowParentKeyValueFromDropTargetRow(rowToUpdate, Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportPrimaryKey), Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectFileGroupGUID))
    End Sub

    ''' <summary>
    ''' Passed as the after-move callback to MoveRowsWithinTree; its empty body leaves both row
    ''' collections as the helper left them.
    ''' </summary>
    Private Sub DoDropFiles_AfterMoveFile(ByVal helper As DropTreeHelper, ByVal parentDragCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection, ByVal parentDropCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection)
        'Nothing is needed here yet.
    End Sub

#End Region

#Region " Add to group list "

    ''' <summary>
    ''' Handles a drop onto a group row in two cases. Template rows create new groups, one per
    ''' dragged template, through AddRowsFromDragSource with DoDropFiles_AddToGroup_UpdateGroup as
    ''' the row filler, and give Copy. File rows from this grid are moved under the group and give
    ''' Move.
    ''' </summary>
    Private Function DoDropFiles_AddToGroup(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects

        If helper.DragData.DragObject Is Me.grdTemplate.uGrid Then
            'Typically, the parent template has been added and the user
            'is now dragging that template to the file list to add new file groups.
            If doDropAfterTest Then
                'The user is actually releasing the drag.
                helper.AddRowsFromDragSource(False, AddressOf Me.DoDropFiles_AddToGroup_UpdateGroup, Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectFileGroupGroupGUID), "GUID", True)
            Else
                'The user has only passed over the area while dragging.  Only update the drop location.
                Me.m_dropIndicator = helper.UpdateDropLocationIndicator(Me.m_dropIndicator, True, True)
            End If
            Return DragDropEffects.Copy


        ElseIf helper.DragData.RowManager.RelatedBand Is Me.m_bandFiles Then


            'Add the selected files as the child data.
            'Validate that the drop is on a valid file row.
            If Not helper.InitializeDropToParentRow(Me.m_bandFiles, doDropAfterTest) Then
                Return DragDropEffects.None
            End If

            If doDropAfterTest Then
                'The user is actually releasing the drag.
                helper.MoveRowsWithinTree(AddressOf Me.DoDropFiles_UpdateExistingFile, AddressOf Me.DoDropFiles_AfterMoveFile, Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectFilePrimaryKey), True)
            End If
            Return DragDropEffects.Move


        End If

        Return DragDropEffects.None

    End Function

    ''' <summary>
    ''' Fills a group row made from a dragged template: the template's "GUID" becomes the group's
    ''' template link, the row gets a new primary key, and the project GUID ties it to this record.
    ''' </summary>
    Private Sub DoDropFiles_AddToGroup_UpdateGroup(ByVal newRowManager As UniqueRowManager, ByVal gridRowSource As Infragistics.Win.UltraWinGrid.UltraGridRow)
        With newRowManager
            .UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectFileGroupGroupGUID), gridRowSource.Cells("GUID").Value)
            .UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportPrimaryKey), Guid.NewGuid())
            .UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectGUID), Me.GuidFieldValue)
        End With
    End Sub

#End Region

#End Region

#End Region

#Region " Drag and Drop: Files "

    ''' <summary>
    ''' In test mode any Windows file drag shows Copy without checking the files. On commit, a drop
    ''' on the group band's template add row matches each file to a template and its own group; any
    ''' other drop adds all files to the group that is the target.
    ''' </summary>
    Private Function DoDropFiles_DoDrop_DropWindowsFiles(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects

        If Not doDropAfterTest Then
            Return DragDropEffects.Copy
        End If

        Dim someDropIsOnTheParentRow As Boolean
        ' True when the drop row belongs to the top-level band, meaning a group row rather than a
        ' file row.
        someDropIsOnTheParentRow = (helper.DropRow.Band Is Me.m_treeFiles.UltraGridRef.Rows.Band)

        Dim vendorMediaHelper As New VendorMediaHelper()
        Dim lstFiles As List(Of VendorMediaHelper.ImportFileInfo) = vendorMediaHelper.GetFileList(helper.DropFiles, True)

        Dim dsTemplates As DataSet = Me.m_treeTemplates.PrimaryBand.BandDataSet
        ' Wraps the template tree's DataSet for FindMatchingTemplate; the group lookup in
        ' DynamicAdd reads templateHelper.GUID as it stands after that match.
        Dim templateHelper As New VendorMediaHelper.TemplateTableHelper(Me.SchTemplate, dsTemplates)

        Dim dtTargetDestination As DataTable = Me.m_treeFiles.PrimaryBand.PrimaryDataTable

        Dim lstNoMatch As New List(Of String)
        ' Files are handled one at a time; a None from any of them ends the drop at once, and the
        ' names without a template collect in lstNoMatch.
        If someDropIsOnTheParentRow AndAlso helper.DropRow.IsTemplateAddRow Then

            'Use the template to add the listed files.
            For Each file As VendorMediaHelper.ImportFileInfo In lstFiles

                Dim res As DragDropEffects = Me.DoDropFiles_DoDrop_DropWindowsFiles_DynamicAdd(helper, doDropAfterTest, someDropIsOnTheParentRow, vendorMediaHelper, file, templateHelper, lstNoMatch)
                If res = DragDropEffects.None Then Return DragDropEffects.None
            Next

            ' For example, with 3 files of which 1 has no template, the warning lists that name
            ' and the result stays Copy. With 3 of 3 unmatched, the general warning shows and the
            ' result is None.
            If lstNoMatch.Count > 0 Then
                If lstNoMatch.Count = lstFiles.Count Then
                    DisplayMessage.ShowMessage(Me, "None of the files selected had matching import templates.  Please create matching templates for the files selected and try again.", "Failed to add files", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                    Return DragDropEffects.None
                Else
                    DisplayMessage.ShowMessage(Me, "The following files did not have a matching import template and were not added: " & vbCrLf & _
                                            Join(lstNoMatch.ToArray, vbCrLf) & vbCrLf & vbCrLf & _
                                            "Please create matching templates for the files selected and try again.", _
                                            "Failed to add files", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)

                End If
            End If

            Return DragDropEffects.Copy

        End If

        Return Me.DoDropFiles_DoDrop_DropWindowsFiles_StandardAdd(helper, doDropAfterTest, someDropIsOnTheParentRow)
    End Function

    ''' <summary>
    ''' A file with no template is recorded and gives Copy, so the caller's loop goes on. Otherwise
    ''' helper.DropFiles is narrowed to that one file, the matching group is reused as the drop row
    ''' or a new group is created, and StandardAdd adds the file.
    ''' </summary>
    Private Function DoDropFiles_DoDrop_DropWindowsFiles_DynamicAdd(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean, _
                            ByVal isParentBand As Boolean, ByVal mediaHelper As VendorMediaHelper, ByVal file As VendorMediaHelper.ImportFileInfo, _
                            ByVal templateHelper As VendorMediaHelper.TemplateTableHelper, ByVal lstNoMatch As List(Of String)) As DragDropEffects


        Dim templateRow As DataRow = mediaHelper.FindMatchingTemplate(file, templateHelper)
        If templateRow Is Nothing Then
            lstNoMatch.Add(file.FileName)
            Return DragDropEffects.Copy
        End If

        'Get the drop source to the related file.
        helper.DropFiles = New String() {file.FullPathAndName}

        'Find the matching group row with the same template GUID.
        Dim matchingGroupRow As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.DoDropFiles_DoDrop_DropWindowsFiles_FindMatchingGroupRow(templateHelper.GUID)
        Dim rowManagerGroup As UniqueRowManager

        If matchingGroupRow IsNot Nothing Then
            helper.DropRow = matchingGroupRow
            rowManagerGroup = Me.m_treeFiles.RowManagerForGridRow(helper.DropRow)
        Else
            'Add and finalize a new group.
            rowManagerGroup = Me.DoDropFiles_AddNewGroup(templateHelper.GUID)
            ' The new group must be finalized so it exists as a parent for the file row; if that
            ' fails, None stops the caller's loop.
            If Not rowManagerGroup.FinalizeAdd(True) Then Return DragDropEffects.None
        End If

        'Set the row manager to the just added group.
        helper.RowManager = rowManagerGroup

        'Add the file to the matching group.
        Return Me.DoDropFiles_DoDrop_DropWindowsFiles_StandardAdd(helper, doDropAfterTest, isParentBand)

    End Function

    ''' <summary>
    ''' When the target is a group row, InitializeDropToParentRow points the helper at the file
    ''' band. AddRowsFromFileDragSource then calls DoDropFiles_FileIsDuplicate for each path and
    ''' DoDropFiles_UpdateRow for each new row. FinishDropFromParent runs only in the group case.
    ''' </summary>
    Private Function DoDropFiles_DoDrop_DropWindowsFiles_StandardAdd(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean, ByVal isParentBand As Boolean) As DragDropEffects

        If isParentBand Then
            'Validate that the drop is on a valid file row.
            If Not helper.InitializeDropToParentRow(Me.m_bandFiles, True) Then
                Return DragDropEffects.None
            End If
        End If
        helper.AddRowsFromFileDragSource(isParentBand, AddressOf Me.DoDropFiles_FileIsDuplicate, AddressOf Me.DoDropFiles_UpdateRow)
        If isParentBand Then
            helper.FinishDropFromParent(doDropAfterTest)
        End If

        Return DragDropEffects.Copy

    End Function

    ''' <summary>
    ''' Scans the top-level group rows in grid order, skipping the add row, and returns the first
    ''' whose template link column equals the GUID; with no match it returns Nothing.
    ''' </summary>
    Private Function DoDropFiles_DoDrop_DropWindowsFiles_FindMatchingGroupRow(ByVal matchingTemplateGUID As Guid) As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim foundGroupRow As Boolean = False
        For Each gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.m_treeFiles.UltraGridRef.Rows
            If gridRow.IsAddRow = False Then
                Dim groupFieldName As String = Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectFileGroupGroupGUID)
                Dim rowGroupKeyValue As Guid = gridRow.Cells(groupFieldName).Value
                If rowGroupKeyValue = matchingTemplateGUID Then
                    Return gridRow
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Same commit flow as DoDropFiles_DoDrop_DropWindowsFiles but with no template matching.
    ''' rowManagerGroup is Nothing at its check, so a drop on the add row places all the files in
    ''' one group made by the overload that passes Guid.Empty.
    ''' </summary>
    Private Function DoDropFiles_DoDrop_DropWindowsFiles_Old(ByVal helper As DropTreeHelper, ByVal doDropAfterTest As Boolean) As DragDropEffects

        If Not doDropAfterTest Then
            Return DragDropEffects.Copy
        End If

        Dim someDropIsOnTheParentRow As Boolean
        someDropIsOnTheParentRow = (helper.DropRow.Band Is Me.m_treeFiles.UltraGridRef.Rows.Band)

        If someDropIsOnTheParentRow AndAlso helper.DropRow.IsTemplateAddRow Then
            'User dropped files on an add row.
            'Add the command as one grouping if, and only if, there is no existing file group.
            'Otherwise, add the files to the currently active file group
            Dim rowManagerGroup As UniqueRowManager = Nothing
            'Create the template record so we have a master value for the child drop.
            If rowManagerGroup Is Nothing Then
                rowManagerGroup = Me.DoDropFiles_AddNewGroup()
                If Not rowManagerGroup.FinalizeAdd(True) Then Return DragDropEffects.None
            End If
            helper.RowManager = rowManagerGroup
        End If

        If someDropIsOnTheParentRow Then
            'Validate that the drop is on a valid file row.
            If Not helper.InitializeDropToParentRow(Me.m_bandFiles, True) Then
                Return DragDropEffects.None
            End If
        End If
        helper.AddRowsFromFileDragSource(someDropIsOnTheParentRow, AddressOf Me.DoDropFiles_FileIsDuplicate, AddressOf Me.DoDropFiles_UpdateRow)
        If someDropIsOnTheParentRow Then
            helper.FinishDropFromParent(doDropAfterTest)
        End If

        Return DragDropEffects.Copy

    End Function

    ''' <summary>
    ''' Uses Guid.Empty as the template link for the new group.
    ''' </summary>
    Private Function DoDropFiles_AddNewGroup() As UniqueRowManager
        Return Me.DoDropFiles_AddNewGroup(Guid.Empty)
    End Function

    ''' <summary>
    ''' Reuses the band's pending add row when there is one, so repeated drops do not stack up a
    ''' second unfinished group. The row then gets the template link, a new primary key and the
    ''' project GUID.
    ''' </summary>
    Private Function DoDropFiles_AddNewGroup(ByVal templateGUID As Guid) As UniqueRowManager
        Dim rowManagerGroup As UniqueRowManager
        If Me.m_treeFiles.PrimaryBand.PendingAddRow IsNot Nothing Then
            'Use the already added row.
            rowManagerGroup = Me.m_treeFiles.PrimaryBand.PendingAddRow
        Else
            rowManagerGroup = Me.m_treeFiles.AddRow
        End If

        'Now add the templates.
        With rowManagerGroup
            .UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectFileGroupGroupGUID), templateGUID)
            .UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportPrimaryKey), Guid.NewGuid())
            .UpdateFieldIfFound(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectGUID), Me.GuidFieldValue)
        End With

        Return rowManagerGroup
    End Function

    ''' <summary>
    ''' Compares only the file name, without its path, against the rows in helper.ParentCollection,
    ''' the children of the target group. For example, D:\b\x.txt counts as a duplicate when the
    ''' group already holds x.txt from C:\a, while the same name in a different group does not.
    ''' </summary>
    Private Function DoDropFiles_FileIsDuplicate(ByVal helper As DropTreeHelper, ByVal sourcePathAndFileName As String) As Boolean
        Dim fileName As String = FileHelperFunctions.ReturnFileNameFromFullPath(sourcePathAndFileName, True)
        Dim schemaFnFile As String = Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileFileName)
        For Each dataRow As Infragistics.Win.UltraWinDataSource.UltraDataRow In helper.ParentCollection
            Dim rowManager As UniqueRowManager = helper.TreeController.GetRowManager(dataRow)
            If rowManager.RelatedDataRow(schemaFnFile).ToString = fileName Then
                Return True
            End If
        Next
        Return False

    End Function
    ''' <summary>
    ''' Splits the dropped path into the folder and name fields, sets the status to 0, and copies
    ''' the parent group's "GUID" into the file's group key.
    ''' </summary>
    Private Sub DoDropFiles_UpdateRow(ByVal newRowManager As UniqueRowManager, ByVal sourcePathAndFileName As String)

        Dim pathFromFile As String = FileHelperFunctions.GetPathFromFullPathAndFile(sourcePathAndFileName)
        Dim fileFromFile As String = FileHelperFunctions.ReturnFileNameFromFullPath(sourcePathAndFileName, True)

        Dim fn_File_Filepath As String = Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileFilePath)
        Dim fn_File_FileName As String = Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileFileName)
        newRowManager.UpdateFieldIfFound(fn_File_Filepath, pathFromFile)
        newRowManager.UpdateFieldIfFound(fn_File_FileName, fileFromFile)
        newRowManager.UpdateFieldIfFound(Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileStatus), 0)
        Dim groupKey = newRowManager.ParentRowManager("GUID")
        newRowManager.UpdateFieldIfFound(Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectFileGroupGUID), groupKey)

    End Sub

#End Region

#Region " Import Project Files "

    ''' <summary>
    ''' Non-Nothing while a background process runs; RunExtendedProcess and FormClosing check it,
    ''' and RunWorkerCompleted sets it back to Nothing.
    ''' </summary>
    Private WithEvents bgProcess As BackgroundWorker

    ''' <summary>
    ''' Refuses to start while another worker exists. The new worker supports progress and
    ''' cancellation and is handed to a new FrmTransferProgress, and the delegate travels as the
    ''' worker argument to bgProcess_DoWork.
    ''' </summary>
    Private Sub RunExtendedProcess(ByVal process As RunExtendedProcessDelegate)

        If bgProcess IsNot Nothing Then
            DisplayMessage.ShowMessage("Another process is already running.  Please wait until the previous process is completed.", MsgBoxStyle.Information)
            Return
        End If

        Me.bgProcess = New System.ComponentModel.BackgroundWorker()
        Me.bgProcess.WorkerReportsProgress = True
        Me.bgProcess.WorkerSupportsCancellation = True
        Me.m_frmProgress = New FrmTransferProgress()
        Me.m_frmProgress.WorkerProcess = Me.bgProcess

        Me.bgProcess.RunWorkerAsync(process)
    End Sub

    ''' <summary>
    ''' Uploads every file of the project that has not been imported yet.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ImportFiles()
        ' All file rows are fetched from the server first, so the child table that DoImport scans
        ' holds every file of the project; if the fetch fails, nothing starts.
        If Not Me.m_treeFiles.FetchAllDataFromServer(Nothing, True) Then Return
        RunExtendedProcess(AddressOf Me.ImportFiles_DoImport)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Clone gives an empty table with the file band's columns, and
    ''' ImportRow copies into it only the rows whose status is 0.
    ''' </summary>
    Private Sub ImportFiles_DoImport(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim myProgress As New ImportProgress()

        Dim schVmiProjectFile As New Schema.VendorMediaImportProjectFile
        Dim fn_Status As String = schVmiProjectFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileStatus)

        Dim vendorMediaHelper As New VendorMediaHelper()
        Dim dtGroup As DataTable = Me.m_treeFiles.PrimaryBand.PrimaryDataTable.Copy()
        Dim dtFiles As DataTable = Me.m_bandFiles.PrimaryDataTable.Clone()

        For Each dtRow As DataRow In Me.m_bandFiles.PrimaryDataTable.Rows
            If CInt(dtRow(fn_Status)) = 0 Then dtFiles.ImportRow(dtRow)
        Next

        Dim lstFiles As List(Of VendorMediaHelper.ImportFileInfo) = vendorMediaHelper.GetFileList(dtFiles, Me.SchFiles, True)

        ' The totals and e.Result are set before any upload, so RunWorkerCompleted receives this
        ' ImportProgress even when no file is sent.
        myProgress.TotalFiles = lstFiles.Count
        myProgress.TotalBytes = Me.ImportFiles_DoImport_GetTotalByteSize(lstFiles)
        e.Result = myProgress

        'Nothing left to upload.
        If myProgress.TotalBytes = 0 Then

            Return

        End If

        ' Informs the form about progress from the background worker.
        myProgress.UpdateStatusText()
        ' The first report goes out before any file, so the progress form shows the totals at
        ' once.
        Me.bgProcess.ReportProgress(myProgress.PercentProgress, myProgress)

        For Each file As VendorMediaHelper.ImportFileInfo In lstFiles
            ' The status is read again from the server for each file, and a file is uploaded only
            ' while that status is still 0, even though the local copy showed 0.
            Dim vmiProjectFile_FileData As DataSet = Me.GetFileStatus(file)
            'Check if it is already imported.
            If CByte(vmiProjectFile_FileData.Tables(0).Rows(0).Item(fn_Status)) = 0 Then

                ' Update File Status to IN PROCESS.
                Me.SetFileStatus(file, Unique.DTO.Table.VendorMediaImportProjectFile.Status.Uploading, vmiProjectFile_FileData)

                myProgress.FileName = file.FileName
                myProgress.CurrentFile += 1

                'Move into raw database.
                Dim rowCount As Integer = Me.ImportFiles_DoImport_UploadRawDataRows(file, myProgress)

                ' Update File Status to UPLOADED.
                Me.SetFileStatus(file, Unique.DTO.Table.VendorMediaImportProjectFile.Status.Ready_To_Import, vmiProjectFile_FileData, rowCount)

                'Check if it is cancelled.
                If Me.bgProcess.CancellationPending Then
                    e.Result = New Unique.Utilities.UniqueException("Process cancelled.")
                    Exit For
                Else

                    System.Threading.Thread.Sleep(500)

                End If
            End If
        Next

        ' Runs after the loop, including after a cancel, and asks the server to run its import
        ' process for the uploaded rows.
        Me.SetVendorMediaImportManagerCESProcessToRunNow()
    End Sub

    ''' <summary>
    ''' Sends the same ModelState request name as RunCESForVendorMediaImport.
    ''' </summary>
    Private Sub SetVendorMediaImportManagerCESProcessToRunNow()
        Dim ms As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.INSERT.RunCESForVendorMediaImport")
        WinController.TransferControl(ms)
    End Sub

    ''' <summary>
    ''' Called from the Finally of RunWorkerCompleted, so it runs after success, error or cancel. It
    ''' shows a message, sends the run request again and then refreshes the parent form.
    ''' </summary>
    Private Sub ImportFiles_IfDoesExist()
        DisplayMessage.ShowMessage("Importing...")
        Me.RunCESForVendorMediaImport()
        Call_Back()
    End Sub

#Region " Call Data Access for files. "

    ''' <summary>
    ''' Runs a SELECT by the file's VendorMediaImportFileGUID and returns the DataSet the server
    ''' puts under "DataSet"; callers read Tables(0).Rows(0), so at least one row is needed.
    ''' </summary>
    Private Function GetFileStatus(ByVal File As VendorMediaHelper.ImportFileInfo) As DataSet
        Dim ms As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.SELECT")

        Dim schVmiFile As New Schema.VendorMediaImportProjectFile
        Dim fn_Status As String = schVmiFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileStatus)
        Dim fn_PK As String = schVmiFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectFilePrimaryKey)

        ms.HashTable("GUID") = File.VendorMediaImportFileGUID

        WinController.TransferControl(ms)

        Return CType(ms.HashTable("DataSet"), DataSet)
    End Function

    ''' <summary>
    ''' Edits the first row of the DataSet from GetFileStatus and sends it back with an UPDATE.
    ''' AcceptChanges afterwards resets the row state, so the next status edit marks the row
    ''' modified again. Only a positive rowCount also writes the row count and zeroes the error
    ''' code, last access and alert fields.
    ''' </summary>
    Private Sub SetFileStatus(ByVal File As VendorMediaHelper.ImportFileInfo, ByVal FileStatus As Unique.DTO.Table.VendorMediaImportProjectFile.Status, _
    ByVal dSet As DataSet, Optional ByVal rowCount As Integer = 0)
        Dim ms As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.UPDATE")
        Dim schVmiFile As New Schema.VendorMediaImportProjectFile
        Dim fn_Status As String = schVmiFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileStatus)
        Dim fn_ErrorCode As String = schVmiFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileErrorCode)
        Dim fn_LastTimeAccessed As String = schVmiFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileLastDateAccess)
        Dim fn_CountReadRows As String = schVmiFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileRowCountSource)
        Dim fn_Alert As String = schVmiFile.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileActionAlert)

        dSet.Tables(0).Rows(0).Item(fn_Status) = FileStatus
        If rowCount > 0 Then
            dSet.Tables(0).Rows(0).Item(fn_CountReadRows) = rowCount
            dSet.Tables(0).Rows(0).Item(fn_ErrorCode) = 0
            dSet.Tables(0).Rows(0).Item(fn_LastTimeAccessed) = 0
            dSet.Tables(0).Rows(0).Item(fn_Alert) = 0
        End If
        ms.HashTable("DataSet") = dSet
        WinController.TransferControl(ms)

        dSet.AcceptChanges()
    End Sub

#End Region

#Region " Upload raw data row to temp table. "

    ''' <summary>
    ''' Every file goes through the line-based text reader, whatever its type.
    ''' </summary>
    Private Function ImportFiles_DoImport_UploadRawDataRows(ByVal file As VendorMediaHelper.ImportFileInfo, ByVal myProgress As ImportProgress) As Integer
        Return Me.ImportFiles_DoImport_UploadRawDataRows_TextFile(file, myProgress)
    End Function

    ''' <summary>
    ''' Sends a header row built from column captions, then the first block, then blocks of
    ''' rowNumberPerModelState rows until the reader reports EOF, disposing each block's DataSet
    ''' before reading the next. An empty sheet sends nothing.
    ''' </summary>
    Private Function ImportFiles_DoImport_UploadRawDataRows_ExcelFile(ByVal file As VendorMediaHelper.ImportFileInfo, ByVal myProgress As ImportProgress) As Integer
        Dim rawHelper As New RawSchemaHelper(file, myProgress, Me.bgProcess)
        Using reader As New Unique.DataFile.XLSX.Reader.XLSXReader(file.FullPathAndName)
            reader.Open()
            Dim transfer As New Unique.DataFile.XLSX.Reader.TransferToDataset()
            If Not reader.NextRow() Then
                Return 0
            End If
            Dim dsExcel As DataSet = transfer.DoTransfer(reader, 999)
            rawHelper.TransferExcelDataTableHeader(dsExcel.Tables(0))
            rawHelper.TransferExcelDataTable(dsExcel.Tables(0))
            Do Until reader.EOF
                dsExcel.Dispose()
                dsExcel = transfer.DoTransfer(reader, rowNumberPerModelState)
                rawHelper.TransferExcelDataTable(dsExcel.Tables(0))
            Loop
            rawHelper.FinalTransfer()
        End Using
        Return 0
    End Function

    ''' <summary>
    ''' Each line becomes one raw row, and FinalTransfer sends the rest. For example, 2,500 lines go
    ''' out as 1,000 and 1,000 during the loop and 500 in FinalTransfer, and RowNumber returns
    ''' 2,500.
    ''' </summary>
    Private Function ImportFiles_DoImport_UploadRawDataRows_TextFile(ByVal file As VendorMediaHelper.ImportFileInfo, ByVal myProgress As ImportProgress) As Integer
        Dim rawHelper As New RawSchemaHelper(file, myProgress, Me.bgProcess)
        Using reader As New System.IO.StreamReader(file.FullPathAndName)
            Dim fileDataLine As String
            Do Until reader.EndOfStream
                fileDataLine = reader.ReadLine()
                rawHelper.TransferRawDataRow(fileDataLine)
            Loop
        End Using
        rawHelper.FinalTransfer()
        Return rawHelper.RowNumber
    End Function

    ''' <summary>
    ''' Adds up file sizes as a Long, so totals above the Integer range do not overflow.
    ''' </summary>
    Private Function ImportFiles_DoImport_GetTotalByteSize(ByVal lstFiles As List(Of VendorMediaHelper.ImportFileInfo)) As Long
        Dim totalSize As Long = 0
        For Each file As VendorMediaHelper.ImportFileInfo In lstFiles
            totalSize += file.SizeInBytes
        Next
        Return totalSize
    End Function

#Region " Class RawSchemaHelper "

    ''' <summary>
    ''' Built once per file. It collects raw rows into a DataTable, sends the table every
    ''' rowNumberPerModelState rows and updates the shared ImportProgress after each send. The
    ''' constructor resets only the packet counters, so ValueInBytes keeps growing across files.
    ''' </summary>
    Private Class RawSchemaHelper

#Region " Variables & Properties "

        Private BgProcess As System.ComponentModel.BackgroundWorker
        Private ReadOnly File As VendorMediaHelper.ImportFileInfo
        Private ReadOnly MyProgress As ImportProgress
        Private ReadOnly Sch As New Schema.VendorMediaImportProjectFileRawDataRow
        Private ReadOnly FnGUID As String = Sch.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.VendorMediaImportProjectFileRawDataRowPrimaryKey)
        Private ReadOnly FnRow As String = Sch.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.VendorMediaImportFileRawRowContent)
        Private ReadOnly FnNumber As String = Sch.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.VendorMediaImportFileRawRowNumber)
        Private ReadOnly FnFileGUID As String = Sch.Fn(Schema.VendorMediaImportProjectFileRawDataRow.Fields.VendorMediaImportFileGUID)
        ''' <summary>
        ''' Recreated from the schema whenever CounterThousand is 0, so each batch gets a new table
        ''' instead of reusing the one already sent.
        ''' </summary>
        Private dRawTable As DataTable
        ''' <summary>
        ''' Rows in the current batch, from 0 up to rowNumberPerModelState; it is reset after each
        ''' send.
        ''' </summary>
        Private CounterThousand As Integer = 0
        ''' <summary>
        ''' Zero-based number given to the next row; once all rows are added it equals the number of
        ''' rows sent.
        ''' </summary>
        Public Property RowNumber As Integer = 0

#End Region

        Public Sub New(ByVal p_file As VendorMediaHelper.ImportFileInfo, ByVal p_myProgress As ImportProgress, ByVal p_bgProcess As BackgroundWorker)
            File = p_file
            MyProgress = p_myProgress
            BgProcess = p_bgProcess
            MyProgress.LastPacketSize = 0
            MyProgress.ThisPacketSize = 0
            MyProgress.TotalBytesSent = 0
        End Sub

#Region "Data Transfer"

        ''' <summary>
        ''' The flag becomes True after the first caption, so a tab goes before each later one: the
        ''' columns A, B and C give "A", tab, "B", tab, "C".
        ''' </summary>
        Public Sub TransferExcelDataTableHeader(ByVal dtExcel As DataTable)
            Dim sb As New System.Text.StringBuilder
            Dim isFirstColumn As Boolean = False
            For Each dataColumn As DataColumn In dtExcel.Columns
                If isFirstColumn Then
                    sb.Append(vbTab)
                Else
                    isFirstColumn = True
                End If
                sb.Append(dataColumn.Caption)
            Next
            Me.TransferRawDataRow(sb.ToString)
        End Sub

        ''' <summary>
        ''' Joins each row's values with tabs the same way as the header; Convert.ToString turns
        ''' DBNull into an empty string.
        ''' </summary>
        Public Sub TransferExcelDataTable(ByVal dtExcel As DataTable)
            For Each dataRow As DataRow In dtExcel.Rows
                Dim sb As New System.Text.StringBuilder
                Dim isFirstColumn As Boolean = False
                For Each dataColumn As DataColumn In dtExcel.Columns
                    If isFirstColumn Then
                        sb.Append(vbTab)
                    Else
                        isFirstColumn = True
                    End If

                    sb.Append(Convert.ToString(dataRow(dataColumn)))
                Next
                Me.TransferRawDataRow(sb.ToString)
            Next
        End Sub

        ''' <summary>
        ''' Len counts characters, not bytes, and leaves out line endings, so ThisPacketSize
        ''' undercounts the file size; FinalTransfer corrects for that. The row that brings the
        ''' batch to 1,000 triggers the send and the progress update.
        ''' </summary>
        Public Sub TransferRawDataRow(ByVal fileDataLine As String)
            If CounterThousand = 0 Then
                dRawTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(Sch)
            End If
            Dim charLength As Long = Len(fileDataLine)
            MyProgress.ThisPacketSize += charLength
            Dim newRow As DataRow = dRawTable.NewRow
            newRow(FnGUID) = System.Guid.NewGuid
            newRow(FnNumber) = RowNumber
            newRow(FnRow) = fileDataLine
            newRow(FnFileGUID) = File.VendorMediaImportFileGUID
            dRawTable.Rows.Add(newRow)
            CounterThousand += 1
            RowNumber += 1
            If CounterThousand = rowNumberPerModelState Then
                'VendorMediaImportProjectFileRawDataRow.INSERT
                Me.TransferToServer(dRawTable)
                Me.UpdateProgress(MyProgress)
                CounterThousand = 0
            End If
        End Sub

        'Progress: one update per batch of rows sent.
        Private Sub UpdateProgress(ByVal myProgress As ImportProgress)
            ' ValueInBytes grows by the previous batch, not the one just sent, so the shown value
            ' lags one batch. For example, with batches of 40,000 and 38,000 characters, the first
            ' update adds 0 and the second adds 40,000.
            myProgress.ValueInBytes += myProgress.LastPacketSize
            myProgress.UpdateStatusText()
            myProgress.TotalBytesSent += myProgress.ThisPacketSize
            myProgress.LastPacketSize = myProgress.ThisPacketSize
            myProgress.ThisPacketSize = 0
            Me.BgProcess.ReportProgress(myProgress.PercentProgress, myProgress)
        End Sub

        ''' <summary>
        ''' Sends one batch; LogAction is turned off for these frequent raw-row inserts.
        ''' </summary>
        Private Sub TransferToServer(ByVal dRawTable As DataTable)
            Dim ms As New Unique.Utilities.ModelState("VendorMediaImportProjectFileRawDataRow.INSERT")
            ms.LogAction = False
            ms.HashTable("DataTable") = dRawTable
            WinController.TransferControl(ms)
        End Sub

        ''' <summary>
        ''' A partial batch is sent here; when the row count is an exact multiple of 1,000,
        ''' CounterThousand is 0 and no extra send happens before the closing progress update.
        ''' </summary>
        Public Sub FinalTransfer()
            If CounterThousand > 0 Then
                Me.TransferToServer(dRawTable)
                Me.UpdateProgress(MyProgress)
            End If
            ' LastPacketSize becomes the last batch's size plus the file size minus the characters
            ' counted as sent, and the next UpdateProgress adds it to ValueInBytes. Example: a
            ' 100,000-byte file whose lines counted 96,000 characters, with a last batch of 6,000,
            ' adds 10,000.
            MyProgress.LastPacketSize = File.SizeInBytes - MyProgress.TotalBytesSent + MyProgress.LastPacketSize
            Me.UpdateProgress(MyProgress)
        End Sub

#End Region

    End Class

#End Region

    ''' <summary>
    ''' Keeps byte counts as Long and mirrors them into the base model's Integer values in
    ''' thousands. One instance is shared by DoImport, each RawSchemaHelper and ReportProgress.
    ''' </summary>
    Private Class ImportProgress
        Inherits Unique.Model.ProgressModel

        Protected m_totalBytes As Long
        Protected m_longValue As Long

        Public TotalFiles As Integer
        Public CurrentFile As Integer
        Public FileName As String

        Public LastPacketSize As Long
        Public ThisPacketSize As Long
        Public TotalBytesSent As Long

        Public Sub UpdateStatusText()
            Me.GroupText = "Uploading file " & Me.CurrentFile.ToString & " of " & Me.TotalFiles.ToString & ": " & Me.FileName
            Me.ItemText = "Transferred " & Me.ValueInBytes.ToString & " bytes of " & Me.TotalBytes.ToString
        End Sub

        Public ReadOnly Property PercentProgress() As Integer
            Get
                ' For example, 25,000 bytes of 100,000 gives 25. DoImport reports progress only
                ' after it has checked that TotalBytes is not 0.
                Return CInt(CDbl(m_longValue) / CDbl(m_totalBytes) * 100.0)
            End Get
        End Property

        Public Property ValueInBytes() As Long
            Get
                Return Me.m_longValue
            End Get
            Set(ByVal value As Long)
                Me.m_longValue = value
                ' Stores bytes divided by 1000, capped at Integer.MaxValue; 1,234,567 bytes gives
                ' 1,234.
                Me.ValueInKB = CInt(Math.Min(m_longValue \ 1000, Integer.MaxValue))
            End Set
        End Property

        Public Property TotalBytes() As Long
            Get
                Return m_totalBytes
            End Get
            Set(ByVal value As Long)
                Me.m_totalBytes = value
                ' The same division feeds MaximumValue, whose setter raises anything below 1 to 1;
                ' a 700-byte total therefore gets a maximum of 1, not 0.
                Me.MaximumValue = CInt(Math.Min(m_totalBytes \ 1000, Integer.MaxValue))
            End Set
        End Property

        Public Property ValueInKB() As Integer
            Get
                Return MyBase.Value
            End Get
            Set(ByVal value As Integer)
                MyBase.Value = value
            End Set
        End Property

        Public Overrides Property MaximumValue() As Integer
            Get
                Return MyBase.MaximumValue
            End Get
            Set(ByVal value As Integer)
                MyBase.MaximumValue = Math.Max(value, 1)
            End Set
        End Property

        Public Function FinalResultsMessage() As String
            ' A zero TotalBytes gives the no-data text; otherwise the text states the file and
            ' byte totals.
            If TotalBytes = 0 Then
                FinalResultsMessage = "There was no data to transfer."
            Else
                FinalResultsMessage = "File transfer complete.  " & Me.TotalFiles.ToString & " files containing " & Me.TotalBytes.ToString & " bytes of data were transferred."
            End If
        End Function

        Public Sub New()

        End Sub
    End Class

#End Region

#End Region

#Region " Retry failed Import Files "

    ''' <summary>
    ''' Asks the server how many rows failed in this project. The rows are reset only on Yes, but
    ''' the run request is sent for either answer. A count of 0 shows a message and sends nothing.
    ''' </summary>
    Friend Sub RetryFailedImports()
        Dim ms As New ModelState("VendorMediaImportProjectFile.LIST.CountFailedRowInTheProject")
        ms.HashTable("ProjectGUID") = Me.GuidFieldValue
        WinController.TransferControl(ms)

        Dim wasFailedFilesCount As Integer = CType(ms.HashTable("HowMany"), Integer)

        If wasFailedFilesCount > 0 Then
            If DisplayMessage.ShowMessage("All the rows that failed during the last import will be reset to import again." & vbNewLine & "Do you want to continue?", _
                                                  MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Me.ChangeStatusFileToRetryInProject(GuidHelper.ObjectToGuid(Me.GuidFieldValue))
            End If
            Me.SetVendorMediaImportManagerCESProcessToRunNow()
        Else
            DisplayMessage.ShowMessage("There are no failed rows to retry.", MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' A single UPDATE request keyed by "ProjectGUID" resets the failed rows of the whole project
    ''' on the server.
    ''' </summary>
    Private Sub ChangeStatusFileToRetryInProject(ByVal p_PrjGUID As System.Guid)
        Dim ms As New ModelState("VendorMediaImportProjectFile.UPDATE.RetryFailedRowInProject")
        ms.HashTable("ProjectGUID") = p_PrjGUID
        WinController.TransferControl(ms)
    End Sub
#End Region

    ''' <summary>
    ''' Lets the user pick several existing files and adds them through the same path as a commit
    ''' drop; errors are shown with the Question symbol.
    ''' </summary>
    Friend Sub AddFilesToImport()
        Try
            Using dlg As New System.Windows.Forms.OpenFileDialog()
                dlg.AddExtension = True
                dlg.CheckFileExists = True
                dlg.Multiselect = True
                dlg.Title = "Select file or files to model the template after"
                If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Me.AddFilesToImport_DoAdd(dlg.FileNames)
                End If
            End Using
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Question, "")
        End Try

    End Sub

    ''' <summary>
    ''' The target is the active row, or its parent group when a file row is active, so the files
    ''' land in a group; with no active row, the helper gets Nothing as the target. The commit then
    ''' goes through DoDropFiles_DoDrop exactly as a drop would.
    ''' </summary>
    Private Sub AddFilesToImport_DoAdd(ByVal files As String())
        Dim rowDrop As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.grdProjectFiles.uGrid.ActiveRow
        If rowDrop IsNot Nothing Then
            If rowDrop.HasParent Then
                rowDrop = rowDrop.ParentRow
            End If
        End If

        Dim helper As New DropTreeHelper(Me.m_treeFiles, rowDrop, files, True)
        If Not helper.InitializeDrop() Then
            DisplayMessage.ShowMessage("Failed to initialize the file drop manager.  The system failed to add the selected files.", MsgBoxStyle.Exclamation)
        Else
            Dim res As DragDropEffects = Me.DoDropFiles_DoDrop(helper, True)
            If res = DragDropEffects.None Then
                DisplayMessage.ShowMessage("Failed to add files to the grid.  The system failed to add the selected files.", MsgBoxStyle.Exclamation)
            Else
                'Successfully added files.
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only one new-template form at a time. When the project has a vendor, that vendor GUID and
    ''' its field name are passed to preset the new template. If ShowAddNewForm returns False, the
    ''' form is disposed and the field cleared so another can be opened.
    ''' </summary>
    Friend Sub CreateNewTemplate()

        If Not Me.CreateNewTemplate_Precheck() Then Return

        Try
            Me.m_frmTemplate = New FrmVendorMediaTemplateMain(Nothing, Nothing, Nothing)
            Dim tGuid As Guid = GuidHelper.ObjectToGuid(Me.CurrentFieldValue(Me.SchTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.VendorGUID), True))
            Dim preGuidFn As String = String.Empty
            If tGuid <> Guid.Empty Then
                preGuidFn = Me.SchTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.VendorGUID)
            End If
            If Not Me.m_frmTemplate.ShowAddNewForm(tGuid, preGuidFn) Then
                Me.m_frmTemplate.Dispose()
                Me.m_frmTemplate = Nothing
            End If
        Catch ex As Exception
            Me.m_frmTemplate = Nothing
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

    End Sub

    Private Function CreateNewTemplate_Precheck() As Boolean
        If Me.m_frmTemplate IsNot Nothing Then
            DisplayMessage.ShowMessage("Please finish and close the current template before creating a new template.", MsgBoxStyle.Information)
            Me.m_frmTemplate.BringToFront()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Handles both the tracked m_frmTemplate and forms opened by double-click, which attach this
    ''' handler with AddHandler. The field is cleared only for the tracked form. Template changes
    ''' are saved first, and a failed save returns before the tree reload and the group dropdown
    ''' refresh.
    ''' </summary>
    Private Sub m_frmTemplate_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_frmTemplate.FormClosed
        If sender Is Me.m_frmTemplate Then Me.m_frmTemplate = Nothing

        If Me.m_treeTemplates IsNot Nothing Then
            If Me.m_treeTemplates.HasChanges Then If Not Me.m_treeTemplates.SaveData Then Return
        End If

        Me.LoadDetails_AfterLoad_Templates()

        'Refresh the grouping grid.
        Dim fn_groupMaster As String = Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectFileGroupGroupGUID)
        ' Group rows show templates through a dropdown on the template link column, which must be
        ' refreshed so new or renamed templates appear.
        Me.m_treeFiles.PrimaryBand.DropdownNeedsRefresh(fn_groupMaster)
    End Sub

    ''' <summary>
    ''' Reads the schema through m_actionGroup, which is Nothing until the file tree has been loaded
    ''' once.
    ''' </summary>
    Private ReadOnly Property SchGroup() As Schema.VendorMediaImportProjectGroup
        Get
            Return Me.m_actionGroup.DisplayList.SchemaRef
        End Get
    End Property
    Private ReadOnly Property SchFiles() As Schema.VendorMediaImportProjectFile
        Get
            Return Me.m_actionFiles.DisplayList.SchemaRef
        End Get
    End Property

    Private ReadOnly Property SchTemplate() As Schema.VendorMediaImportTemplate
        Get
            Return Me.m_actionTemplates.DisplayList.SchemaRef
        End Get
    End Property

    ''' <summary>
    ''' Opens an existing template, skipping rows with an empty GUID. These forms are not stored in
    ''' m_frmTemplate, so several can be open at once, and closing any of them reloads the
    ''' templates.
    ''' </summary>
    Private Sub m_treeTemplates_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeTemplates.DoubleClickRow
        Dim guidValue As Guid = GuidHelper.ObjectToGuid(e.RowManager.RelatedDataRow("GUID"))
        If guidValue = Guid.Empty Then Return
        Try
            Dim frm As New FrmVendorMediaTemplateMain(Nothing, Nothing, Nothing)
            If Not frm.ShowForm(guidValue) Then
                frm.Dispose()
                Return
            End If
            AddHandler frm.FormClosed, AddressOf Me.m_frmTemplate_FormClosed
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Exceptions are stored in e.Result rather than thrown, so RunWorkerCompleted reports them
    ''' like any other result; an argument of any other type yields an ApplicationException result.
    ''' </summary>
    Private Sub bgProcess_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgProcess.DoWork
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

    Private Sub bgProcess_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgProcess.RunWorkerCompleted
        Try
            ' The worker is disposed and cleared first, so a new process can start even if the
            ' rest of this handler fails.
            Me.bgProcess.Dispose()
            Me.bgProcess = Nothing
            Me.m_frmProgress.Close()

            ' An exception result, including the cancel message, is shown and the handler returns,
            ' with the Finally block still running.
            If TypeOf e.Result Is Exception Then
                Dim ex As Exception = CType(e.Result, Exception)
                DisplayMessage.ShowErrorForm(Me, ex)
                Return
            End If

            If TypeOf e.Result Is ImportProgress Then
                Dim importResult As ImportProgress = CType(e.Result, ImportProgress)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        Finally
            'Reload the form after the import is finished.
            Me.bgProcess = Nothing
            Me.m_frmProgress = Nothing
            ' The Finally block also resets m_frmProgress, so ImportFiles_IfDoesExist runs after
            ' every completion, whether it succeeded, failed or was cancelled.
            ImportFiles_IfDoesExist()
        End Try

    End Sub

    Private Sub Call_Back()
        ' Expects the parent form to be a FrmVendorMediaImportMain; CType throws for any other
        ' type.
        CType(Me.ParentForm, FrmVendorMediaImportMain).RefreshForm()
    End Sub

    ''' <summary>
    ''' New group rows get the project GUID. New file rows get their parent group's primary key as
    ''' group key and the status Importing.
    ''' </summary>
    Private Sub m_treeFiles_AfterRowAdded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeFiles.AfterRowAdded
        If e.uniqueBand Is Me.m_treeFiles.PrimaryBand Then
            Dim fnGroupGUID As String = Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportProjectGUID)
            e.rowManagerForNewRow.UpdateFieldIfFound(fnGroupGUID, Me.GuidFieldValue)
        ElseIf e.uniqueBand Is Me.m_bandFiles Then
            Dim groupGUID As Guid = CType(e.rowManagerForNewRow.ParentRowManager.RelatedDataRow(Me.SchGroup.Fn(Schema.VendorMediaImportProjectGroup.Fields.VendorMediaImportPrimaryKey)), Guid)
            Dim fnFileGroupGUID As String = Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportProjectFileGroupGUID)
            e.rowManagerForNewRow.UpdateFieldIfFound(fnFileGroupGUID, groupGUID)

            Dim fnFileStatus As String = Me.SchFiles.Fn(Schema.VendorMediaImportProjectFile.Fields.VendorMediaImportFileStatus)
            e.rowManagerForNewRow.UpdateFieldIfFound(fnFileStatus, Unique.DTO.Table.VendorMediaImportProjectFile.Status.Importing)
        End If
    End Sub

    ''' <summary>
    ''' Clears the reference so no closed template form is still treated as open.
    ''' </summary>
    Private Sub FrmVendorMediaImportDetail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Me.m_frmTemplate = Nothing
    End Sub

    ''' <summary>
    ''' Closing is cancelled while a background worker exists, because its completion handler works
    ''' on this form.
    ''' </summary>
    Private Sub FrmVendorMediaImportDetail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.bgProcess IsNot Nothing Then
            DisplayMessage.ShowMessage("There is a process currently running.  Please cancel that process before continuing.", MsgBoxStyle.Information)
            e.Cancel = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' Editing the vendor cell reloads the template tree for the new vendor's templates.
    ''' </summary>
    Private Sub amcSubFormDerived_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcSubFormDerived.GridAfterCellUpdate
        If e.Cell.Column.Key = Me.SchTemplate.Fn(Schema.VendorMediaImportTemplate.Fields.VendorGUID) Then
            Me.LoadDetails_AfterLoad_Templates()
        End If
    End Sub

    ''' <summary>
    ''' Only file rows respond. The file's GUID keys a generic list of its raw rows, built from the
    ''' raw-row LIST, UPDATE and DELETE action names.
    ''' </summary>
    Private Sub m_treeFiles_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeFiles.DoubleClickRow
        If e.RelatedBand Is Me.m_bandFiles Then
            'Display row information
            Dim fileGuid As Guid = GuidHelper.ObjectToGuid(e.RowManager.RelatedDataRow("GUID"))
            Dim tH As New ControlUtilities.UltraToolbar.ToolHelper("Datarows to be imported", 0)
            Dim tm As New ControlUtilities.Generic.UniqueActionSet("VendorMediaImportProjectFileRawDataRow.LIST", Nothing, Nothing, "VendorMediaImportProjectFileRawDataRow.UPDATE", "VendorMediaImportProjectFileRawDataRow.DELETE", tH.FormCaption)
            Dim frm As New FrmGenericListMain(tH, tm)
            frm.ShowForm(fileGuid)
        End If
    End Sub


    ''' <summary>
    ''' The server check is keyed by the active file's GUID under "ProjectGUID". Rollback proceeds
    ''' only for a valid, imported file that has not been billed, and only after the user says Yes.
    ''' This method reads ActiveRowManager without the Nothing check that GetProjectFileGUID makes.
    ''' </summary>
    Friend Sub Roll_Back_Project_Or_File()
        Dim ProjectFileGUID As Guid = GuidHelper.ObjectToGuid(Me.m_treeFiles.ActiveRowManager.RelatedDataRow("GUID"))

        Dim ms As New ModelState("VendorMediaImportProjectFile.LIST.FileHasEverBeenBilled")
        ms.HashTable.Add("ProjectGUID", ProjectFileGUID)
        WinController.TransferControl(ms)

        If Not CType(ms.HashTable("IsValid"), Boolean) Then
            DisplayMessage.ShowMessage("Please choose the right project file you want to roll back.")
            Return
        End If

        Dim FileName As String = ms.HashTable("Name").ToString
        Dim YesNo As MsgBoxResult

        If Not CType(ms.HashTable("IsImported"), Boolean) Then
            DisplayMessage.ShowMessage("The project file " & FileName & " you've chosen has not been imported yet.")
            Return
        End If
        If CType(ms.HashTable("IsBilled"), Boolean) Then
            DisplayMessage.ShowMessage("The project file " & FileName & " you've chosen has been billed already.")
            Return
        Else
            YesNo = DisplayMessage.ShowMessage("Are you sure you want to roll back the imported file: " & FileName & "?", _
                                            MsgBoxStyle.YesNo)
            If YesNo = MsgBoxResult.Yes Then
                Do_DeleteFileImports(ProjectFileGUID)
            Else
                Return
            End If
        End If

    End Sub

    ''' <summary>
    ''' With no active row, Guid.Empty is sent to the server. The method returns Guid.Empty when the
    ''' server reports the file as not valid, and the file GUID otherwise.
    ''' </summary>
    Friend Function GetProjectFileGUID() As Guid
        Dim ProjectFileGUID As Guid
        If Not Me.m_treeFiles.ActiveRowManager Is Nothing Then
            ProjectFileGUID = GuidHelper.ObjectToGuid(Me.m_treeFiles.ActiveRowManager.RelatedDataRow("GUID"))
        End If
        Dim ms As New ModelState("VendorMediaImportProjectFile.LIST.FileHasEverBeenBilled")
        ms.HashTable.Add("ProjectGUID", ProjectFileGUID)
        WinController.TransferControl(ms)
        If Not CType(ms.HashTable("IsValid"), Boolean) Then
            DisplayMessage.ShowMessage("Please choose the right project file you want to roll back.")
            Return Guid.Empty
        End If
        Return ProjectFileGUID
    End Function

    ''' <summary>
    ''' The file GUID travels under the "ProjectGUID" key, as in the other file-level requests
    ''' above.
    ''' </summary>
    Private Sub Do_DeleteFileImports(ByVal fileGUID As Guid)

        Dim ms As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.UPDATE.RollBackImportedFile")
        ms.HashTable.Add("ProjectGUID", fileGUID)
        WinController.TransferControl(ms)

    End Sub

    ''' <summary>
    ''' Returns the server's "IsValid" flag for this project.
    ''' </summary>
    Private Function somethingToImport() As Boolean
        Dim ms As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.LIST.DoesFileExistToImport")
        ms.HashTable.Add("ProjectGUID", Me.GuidFieldValue)
        WinController.TransferControl(ms)
        somethingToImport = CType(ms.HashTable("IsValid"), Boolean)
    End Function
    ''' <summary>
    ''' Sends the same run request as SetVendorMediaImportManagerCESProcessToRunNow.
    ''' </summary>
    Private Sub RunCESForVendorMediaImport()
        Dim ms As New Unique.Utilities.ModelState("VendorMediaImportProjectFile.INSERT.RunCESForVendorMediaImport")
        WinController.TransferControl(ms)
    End Sub

    Private Sub grdProjectFiles_Load(sender As Object, e As EventArgs) Handles grdProjectFiles.Load
    End Sub

End Class
