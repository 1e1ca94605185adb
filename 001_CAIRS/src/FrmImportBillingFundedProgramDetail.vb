' Edits a billing funded-program import template: the main record lives in amcImport, its
' column-mapping rows live in a grid tree controller, and three grids preview a model spreadsheet.
' After load, the mapping loads asynchronously. When it arrives, the system-field dropdown is
' rebuilt, mapping rows may be regenerated from the file's header row, and a background worker
' reads the file into grdPreview. Each finished raw preview, and each edit to a mapping's format,
' regular expression or mask, rebuilds the formatted preview, which then queues a masked preview
' on a second worker. m_duplicateColList, _initialModelFilePath and m_maskNeedsRefresh carry state
' between these steps, and saving writes the mapping rows alongside the base form's save.
Imports Unique.Utilities
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.DTO.Transfer
Imports Unique.Framework.DataMask
Imports Unique.Framework.DataMask.MaskDropdown
Imports Unique.DTO.Table.BillingFundedProgramImportTemplateColumnMapping
Imports MainFields = Unique.CAIRS.Common.Schema.BillingFundedProgramImportTemplateMain.Fields
Imports MappingFields = Unique.CAIRS.Common.Schema.BillingFundedProgramImportTemplateColumnMapping.Fields

''' <summary>
''' Builds on the base edit form, hooking in at LoadDetails_AfterLoad, HasChanges,
''' SaveDetails_AfterSave and GetExportObjects_AddObjects to add the child mapping grid and the
''' previews.
''' </summary>
Public Class FrmImportBillingFundedProgramDetail
    Inherits FrmGenericEditDetails

#Region "Constructors"
    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.BillingFundedProgramImportTemplateMain, Nothing, False)

        ' This call is required by the Designer.
        InitializeComponent()

        FormLayoutVersion = 7

        ' Registers amcImport as the base form's detail control; the rest of this form reads and
        ' writes main-record fields through amcImport.CurrentFieldValue and the form's default
        ' indexer.
        amcDetails = amcImport

        ' Keeps the inner UltraGrid in a WithEvents field so FillMaskInfoGrid can bind and lay it
        ' out directly.
        Me.m_grdMaskInfo = Me.grdMaskInfo.UltraGrid

        Me.FormLayoutUltraDockManager = UltraDockManager1
    End Sub
#End Region 'Constructors

#Region "Properties"
    Private Property _sheetNumber As Short
    ''' <summary>
    ''' Sheet of the model workbook to read. The caller sets it with InitialModelFilePath, it is
    ''' written into the record on load, and BuildPreviewData overwrites it from the record's
    ''' Sheet_Number.
    ''' </summary>
    Public Property SheetNumber As Short
        Get
            Return _sheetNumber
        End Get
        Set(value As Short)
            _sheetNumber = value
        End Set
    End Property
    ''' <summary>
    ''' Masking worker. ApplyPreviewColumnMask starts a new one only while this is Nothing, and
    ''' WithEvents wires its DoWork and RunWorkerCompleted handlers whenever a new worker is
    ''' assigned.
    ''' </summary>
    Private WithEvents bgMaskPreview As ComponentModel.BackgroundWorker
    Private Property _initialModelFilePath As String
    ''' <summary>
    ''' Model file chosen before the form opens. It is used once:
    ''' AddInitialColumnMappingRecordsIfNeeded clears it after reading, so header-derived mapping
    ''' rows are built only on that first use or on a forced refresh.
    ''' </summary>
    Public Property InitialModelFilePath As String
        Get
            Return _initialModelFilePath
        End Get
        Set(value As String)
            _initialModelFilePath = value
        End Set
    End Property
    Private WithEvents m_grdMaskInfo As Infragistics.Win.UltraWinGrid.UltraGrid
#End Region 'Properties

#Region "LoadDetails"
    ''' <summary>
    ''' Order matters here. The model path is copied into the record, and m_importType is read,
    ''' before the mapping load starts, because the AfterDataLoaded handler that this asynchronous
    ''' load fires uses both. The mask info grid does not depend on the mapping.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        grdFormattedPreview.TurnOffWait()
        SetMainModelPathIfNeeded()
        m_importType = CType(amcImport.CurrentFieldValue("Import_Type"), Unique.DTO.Table.BillingFundedProgramImportTemplateMain.ImportType)
        LoadColumnMapping()
        grdPreviewMasked.TurnOffWait()
        grdMaskInfo.TurnOffWait()
        FillMaskInfoGrid()
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

#Region "LoadDetails Helpers"

    ''' <summary>
    ''' Applies only when a model file was supplied up front. It puts the path and SheetNumber into
    ''' the main record so that RefreshFilePreview and later forced header reads find them there; an
    ''' empty path leaves the record untouched.
    ''' </summary>
    Private Sub SetMainModelPathIfNeeded()
        If String.IsNullOrEmpty(_initialModelFilePath) Then Return

        amcImport.CurrentFieldValue(MainFields.Model_File_Path.ToString) = _initialModelFilePath
        amcImport.CurrentFieldValue(MainFields.Sheet_Number.ToString) = _sheetNumber
    End Sub

#Region "Column Mapping"

    'Used for mapping the XLS Column Headers to the DB
    Private WithEvents m_treeColumns As ControlUtilities.GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' Rebuilds the mapping controller on each load and disposes the previous one first. Rows are
    ''' filtered by GuidFieldValue, loaded in full rather than on demand, and may be added directly
    ''' in the grid. The results arrive later through m_treeColumns_AfterDataLoaded.
    ''' </summary>
    Private Sub LoadColumnMapping()
        ObjectHelper.DisposeExistingObject(m_treeColumns)
        m_actionColumns = New Unique.CAIRS.Common.Actions.BillingFundedProgramImportTemplateColumnMapping
        Dim actionSet As New ControlUtilities.Generic.UniqueActionSet(m_actionColumns, "Column Mapping")
        actionSet.DeleteActionKey = Unique.CAIRS.Common.Actions.BillingFundedProgramImportTemplateColumnMapping.Delete

        m_treeColumns = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdColumnMapping.UltraGrid, actionSet)
        m_treeColumns.UseLoadOnDemand = False
        m_treeColumns.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        m_treeColumns.PrimaryBand.AllowAddNewOption = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        m_treeColumns.LoadDataAsync(GuidFieldValue)
    End Sub

    ''' <summary>
    ''' Action object for the mapping rows; SchColumnMap reads its schema, including from the
    ''' masking worker.
    ''' </summary>
    Private m_actionColumns As Unique.CAIRS.Common.Actions.BillingFundedProgramImportTemplateColumnMapping

#Region "Mask Info"
    ''' <summary>
    ''' Binds a fresh table from MaskDropdown as a reference list; the same MaskDropdown class
    ''' translates and applies Mask codes in ApplyMaskToPreview.
    ''' </summary>
    Private Sub FillMaskInfoGrid()
        Dim oMask As New Unique.Framework.DataMask.MaskDropdown()
        m_grdMaskInfo.DataSource = oMask.BuildDataTableForMaskDropdown()
        m_grdMaskInfo.DataBind()
        m_grdMaskInfo.DisplayLayout.Bands(0).Columns("Help").Width = 3000
        m_grdMaskInfo.DisplayLayout.Bands(0).Columns("DataVALUE").Hidden = True
        m_grdMaskInfo.DisplayLayout.Bands(0).Columns("ValueKEY").Header.Caption = "Mask"
    End Sub
#End Region 'Mask Info

#End Region 'Column Mapping

#End Region 'LoadDetails

#Region "Grid Events"
    ''' <summary>
    ''' Only the three fields that change how values look trigger a rebuild of the formatted
    ''' preview, and through it the masked preview; edits to any other mapping column do not.
    ''' </summary>
    Private Sub m_treeColumns_AfterCellDataUpdated(sender As Object, e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeColumns.AfterCellDataUpdated
        Dim shouldRefreshPreview As Boolean = False

        Select Case e.Column.Key
            Case MappingFields.Format_String.ToString
                shouldRefreshPreview = True
            Case MappingFields.Replace_Text_Regular_Expression.ToString
                shouldRefreshPreview = True
            Case MappingFields.Mask.ToString
                shouldRefreshPreview = True
        End Select

        If shouldRefreshPreview Then
            GenerateFormattedPreview() 'Generate PreviewData
        End If
    End Sub

    ''' <summary>
    ''' Runs once the asynchronous mapping load finishes. The mapping table must exist before the
    ''' dropdown can be filled and before header rows can be added. The file preview starts last, so
    ''' GenerateFormattedPreview finds the mapping initialized when the preview completes.
    ''' </summary>
    Private Sub m_treeColumns_AfterDataLoaded(sender As Object,
                                e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeColumns.AfterDataLoaded
        UpdateSystemFieldDropdown()
        AddInitialColumnMappingRecordsIfNeeded()
        ShowHideUIElementsForImportType()

        RefreshFilePreview()
    End Sub

    ''' <summary>
    ''' Remembers the clicked row for DuplicateColumnForAssociation, which runs later from the menu.
    ''' A click outside any row leaves m_RowManager Nothing and adds no duplicate item.
    ''' </summary>
    Private Sub m_treeColumns_BeforeBuildContextMenu(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.BeforeBuildContextMenuEventArgs) Handles m_treeColumns.BeforeBuildContextMenu
        m_RowManager = e.RowManagerForClickedRow
        If m_RowManager Is Nothing Then Return
        e.ContextMenu.MenuItems.Add("Duplicate column for mapping...", New EventHandler(AddressOf DuplicateColumnForAssociation))
    End Sub

    ''' <summary>
    ''' Decides whether the menu's second item, Delete, stays enabled. For a column index in
    ''' m_duplicateColList, it counts the mappings of that index, leaving out added or deleted rows.
    ''' With one or fewer such rows, a saved row cannot be deleted. Example: column 3 with two saved
    ''' mappings counts 2, so either can be deleted; with one saved mapping and one newly added
    ''' duplicate it counts 1, so only the added row can be deleted. For a column that is not
    ''' duplicated, only rows added in this session can be deleted.
    ''' </summary>
    Private Sub m_treeColumns_AfterBuildContextMenu(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.BuildContextMenuEventArgs) Handles m_treeColumns.AfterBuildContextMenu
        Dim sch As New Unique.DTO.Table.BillingFundedProgramImportTemplateColumnMapping.SchemaName
        ' Column index of the row the menu was opened on; it is compared with the
        ' m_duplicateColList entries and with each grid row's index.
        Dim intColumnIndex As Object = m_treeColumns.ActiveRowManager(sch.FnColumnIndex())
        Dim numberOfMappingsForColumn As Integer

        ' m_duplicateColList is refreshed only by GenerateFormattedPreview, so this check reflects
        ' the mapping as of the last formatted preview.
        If m_duplicateColList.Contains(intColumnIndex) Then
            For Each uRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdColumnMapping.UltraGrid.Rows
                If CInt(uRow.GetCellValue(sch.FnColumnIndex())) = CInt(intColumnIndex) Then
                    Dim uRowMan As ControlUtilities.GridTreeController.UniqueRowManager = m_treeColumns.RowManagerForGridRow(uRow)
                    Select Case uRowMan.RelatedDataRow.RowState
                        Case DataRowState.Added, DataRowState.Deleted
                        Case Else
                            numberOfMappingsForColumn += 1
                    End Select
                End If
            Next

            ' The text test confirms that item 1 is the Delete item before disabling it.
            If numberOfMappingsForColumn <= 1 AndAlso m_treeColumns.ActiveRowManager.RelatedDataRow.RowState <> DataRowState.Added AndAlso e.ContextMenu.MenuItems(1).Text = "&Delete" Then
                e.ContextMenu.MenuItems(1).Enabled = False
            End If
        Else
            If m_treeColumns.ActiveRowManager.RelatedDataRow.RowState <> DataRowState.Added Then
                e.ContextMenu.MenuItems(1).Enabled = False
            End If
        End If
    End Sub
#End Region 'Grid Events

#Region "Column Management Context Menu"
    Private m_RowManager As ControlUtilities.GridTreeController.UniqueRowManager
    Private m_duplicateColList As New ArrayList
    ''' <summary>
    ''' Copies every mapping setting of the clicked row into a new row with a fresh GUID and the
    ''' same column index, giving one file column a second mapping. The new row counts as Added
    ''' until it is saved.
    ''' </summary>
    Private Sub DuplicateColumnForAssociation(sender As Object, e As EventArgs)
        Dim ohSourceColumnRow = m_RowManager.RelatedGridRow
        Dim sch As New Unique.DTO.Table.BillingFundedProgramImportTemplateColumnMapping.SchemaName
        Dim oNewMappedFileColumnsRow = m_treeColumns.AddRow

        oNewMappedFileColumnsRow.UpdateFieldIfFound(sch.FnGUID, Guid.NewGuid)
        oNewMappedFileColumnsRow.RelatedDataRow(sch.FnFundedProgramImportTemplateGUID) = ohSourceColumnRow.Cells(sch.FnFundedProgramImportTemplateGUID).Value
        oNewMappedFileColumnsRow.RelatedDataRow(sch.FnColumnIndex) = ohSourceColumnRow.Cells(sch.FnColumnIndex).Value
        oNewMappedFileColumnsRow.RelatedDataRow(sch.FnColumnHeadingCaption) = ohSourceColumnRow.Cells(sch.FnColumnHeadingCaption).Value
        oNewMappedFileColumnsRow.RelatedDataRow(sch.FnRelatedSystemFieldName) = ohSourceColumnRow.Cells(sch.FnRelatedSystemFieldName).Value
        oNewMappedFileColumnsRow.RelatedDataRow(sch.FnReplaceTextRegularExpression) = ohSourceColumnRow.Cells(sch.FnReplaceTextRegularExpression).Value
        oNewMappedFileColumnsRow.RelatedDataRow(sch.FnFormatString) = ohSourceColumnRow.Cells(sch.FnFormatString).Value
        oNewMappedFileColumnsRow.RelatedDataRow(sch.FnMask) = ohSourceColumnRow.Cells(sch.FnMask).Value
        oNewMappedFileColumnsRow.FinalizeAdd()
    End Sub
#End Region 'Column Management Context Menu

#Region "Update On AmcImport Changes"
    ''' <summary>
    ''' Reacts to edits in the main record grid. A new import type only refreshes the system-field
    ''' choices. A new Rows_Before_Header value changes which spreadsheet row is the header, so the
    ''' mapping rows are rebuilt from the file named in the record and the raw preview is reloaded.
    ''' </summary>
    Private Sub amcImport_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcImport.GridAfterCellUpdate
        Select Case e.Cell.Column.Key
            Case MainFields.Import_Type.ToString
                UpdateSystemFieldDropdown()
            Case MainFields.Rows_Before_Header.ToString
                AddInitialColumnMappingRecordsIfNeeded(True)
                RefreshFilePreview()
        End Select
    End Sub
#End Region 'Update On AmcImport Changes

#Region "Column Mapping Information"
    ''' <summary>
    ''' Rebuilds the mapping grid's system-field dropdown from the import type currently in the
    ''' record, using the table that BuildDropdownByImportType returns for that type.
    ''' </summary>
    Private Sub UpdateSystemFieldDropdown()
        Dim importTypeField As String = MainFields.Import_Type.ToString
        Dim importType As Unique.CAIRS.Common.Schema.BillingFundedProgramImportTemplateMain.ImportType = CType(amcImport.CurrentFieldValue(importTypeField), Unique.CAIRS.Common.Schema.BillingFundedProgramImportTemplateMain.ImportType)

        Dim columnMapping = New Unique.CAIRS.Common.Helpers.Utility.Billing.FundedProgram.ColumnMappingSystemFieldDropdown
        Dim dt = columnMapping.BuildDropdownByImportType(importType)
        m_treeColumns.PrimaryBand.DropdownUpdateFromDataTable(columnMapping.FnSystemFieldName, dt)
    End Sub

    ''' <summary>
    ''' Replaces all mapping rows with one row per column of the model file's header row. Without
    ''' forceUpdate it uses the path supplied before opening; with forceUpdate it uses the path now
    ''' in the record. Existing rows are deleted only after the sheet yields a first row. Any read
    ''' failure, including an empty sheet, is caught and shown in an error form.
    ''' </summary>
    Private Sub AddInitialColumnMappingRecordsIfNeeded(Optional forceUpdate As Boolean = False)
        Dim filePath As String

        If forceUpdate Then
            filePath = ObjectToString(Me(MainFields.Model_File_Path.ToString))
        Else
            filePath = _initialModelFilePath
        End If

        ' With no path there is nothing to read, and the existing mapping rows are kept.
        If String.IsNullOrEmpty(filePath) Then Return

        ' Cleared before reading, so a failed read is not retried by the next non-forced call.
        _initialModelFilePath = String.Empty

        Try
            Using xls As New Unique.DataFile.XLSX.Reader.XLSXReader(filePath)
                xls.Open(_sheetNumber)
                ' A missing or non-numeric Rows_Before_Header counts as 0 rows to skip.
                xls.RowsBeforeHeaderToSkip = ConvHelper.TryByte(Me(MainFields.Rows_Before_Header.ToString), 0)
                ' Caught below and reported through the same error form as other read failures.
                If Not xls.NextRow Then
                    Throw New ApplicationException("The selected file has no data.")
                End If

                'delete all header row records first.
                'first grab all the rows from the grid into a separate list
                'this is done because when we remove rows from the grid, they are
                'only hidden from view, but are still in the grid.  This causes
                'issues with our loop, causing errors associating the record
                'when any additional records are needed/added.
                Dim lstColumnGridRows As New List(Of Infragistics.Win.UltraWinGrid.UltraGridRow)
                ' Deleted rows are still enumerated by the grid, so they are skipped instead of
                ' being deleted again.
                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdColumnMapping.UltraGrid.Rows
                    If row.IsDeleted = True Then
                        Continue For
                    End If

                    lstColumnGridRows.Add(row)
                Next

                'now process the records that were in the grid only
                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In lstColumnGridRows
                    row.Delete()
                Next

                'Now that all previous column mapping records removed, add new current column mappings
                Dim schColumns As New Unique.CAIRS.Common.Schema.BillingFundedProgramImportTemplateColumnMapping
                ' Column_Index counts from 0. For example, a header row with three cells yields
                ' rows 0, 1 and 2. A blank header cell still gets a mapping row, just without a
                ' caption.
                For intColumn As Integer = 0 To xls.TotalColumns - 1
                    Dim currentCell = xls.HeaderCell(intColumn)
                    Dim val = ObjectToString(currentCell.GetValue)
                    Dim colManager = m_treeColumns.AddRow
                    colManager.UpdateFieldIfFound(schColumns.Fn(MappingFields.FundedProgramImportTemplateGUID), GuidFieldValue)
                    colManager.UpdateFieldIfFound(schColumns.Fn(MappingFields.Column_Index), intColumn)
                    If Not String.IsNullOrEmpty(val) Then
                        colManager.UpdateFieldIfFound(schColumns.Fn(MappingFields.Column_Heading_Caption), val)
                    End If

                    colManager.FinalizeAdd()
                Next
            End Using
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Exception("The system could not read the specified file.  The selected file may not be valid.", ex))
        End Try

    End Sub

#End Region

#Region "Show Hide ImportType SpecificFields"

    ''' <summary>
    ''' Read only in LoadDetails_AfterLoad and used by ShowHideUIElementsForImportType.
    ''' </summary>
    Private m_importType As Unique.DTO.Table.BillingFundedProgramImportTemplateMain.ImportType
    ''' <summary>
    ''' The Sort column is hidden for Status_of_Funds and shown for Funded_Program_Account_Details;
    ''' any other import type leaves it as it is.
    ''' </summary>
    Private Sub ShowHideUIElementsForImportType()
        Select Case m_importType
            Case Unique.DTO.Table.BillingFundedProgramImportTemplateMain.ImportType.Status_of_Funds
                Hide_Sort(True)
            Case Unique.DTO.Table.BillingFundedProgramImportTemplateMain.ImportType.Funded_Program_Account_Details
                Hide_Sort(False)
        End Select
    End Sub

    Private Sub Hide_Sort(willHide As Boolean)
        Dim schAssociation As New Unique.CAIRS.Common.Schema.BillingFundedProgramImportTemplateColumnMapping()
        Dim sortFieldName As String = schAssociation.Fn(MappingFields.Sort)
        Dim colCustom As Infragistics.Win.UltraWinGrid.UltraGridColumn = grdColumnMapping.uGrid.DisplayLayout.Bands(0).Columns(sortFieldName)
        colCustom.Hidden = willHide
    End Sub


#End Region 'Show Hide ImportType SpecificFields

#End Region 'LoadDetails Helpers

#Region "REFRESH PREVIEW"

    ''' <summary>
    ''' Starts loading the raw preview from the model file in the record. The grid is cleared first.
    ''' With no path the method stops there, and the grid keeps the waiting text. Each call creates
    ''' its own worker and wires it by hand; BuildPreviewComplete disposes it.
    ''' </summary>
    Private Sub RefreshFilePreview()
        grdPreview.UltraGrid.Text = "Generating Preview . . ."
        grdPreview.GridDataset = Nothing  'clean up grid
        Dim locationOfTheFile As String = Unique.Utilities.StringManip.ObjectToString(Me(MainFields.Model_File_Path.ToString))

        If String.IsNullOrWhiteSpace(locationOfTheFile) Then
            Exit Sub
        End If

        Dim bgPreview As New ComponentModel.BackgroundWorker
        AddHandler bgPreview.DoWork, AddressOf BuildPreviewData
        AddHandler bgPreview.RunWorkerCompleted, AddressOf BuildPreviewComplete
        bgPreview.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. The path is read from the record again rather than passed in. The
    ''' sheet and rows-to-skip values default to 0 when their fields are empty or invalid, and the
    ''' sheet is also stored in _sheetNumber. Any exception ends up in e.Error for
    ''' BuildPreviewComplete.
    ''' </summary>
    Private Sub BuildPreviewData(sender As Object, e As ComponentModel.DoWorkEventArgs)
        Dim locationOfTheFile As String = Unique.Utilities.StringManip.ObjectToString(Me(MainFields.Model_File_Path.ToString))
        'Transfer Excel into a Dataset
        Dim excelTransfer As New Unique.DataFile.XLSX.Reader.TransferToDataset
        excelTransfer.RowsBeforeHeaderToSkip = ConvHelper.TryByte(Me(MainFields.Rows_Before_Header.ToString), 0)
        _sheetNumber = ConvHelper.TryShort(Me(MainFields.Sheet_Number.ToString), 0)
        Dim xlDS = excelTransfer.DoTransfer(locationOfTheFile, 100, _sheetNumber)
        e.Result = xlDS
    End Sub

    ''' <summary>
    ''' Back on the UI thread, this disposes the worker and ignores the result if the form has
    ''' closed meanwhile. It then either shows the error on the grid or binds the dataset and
    ''' rebuilds the formatted preview. A binding failure is wrapped and shown on the grid instead
    ''' of leaving the handler.
    ''' </summary>
    Private Sub BuildPreviewComplete(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs)
        Try

            ObjectHelper.DisposeExistingObject(TryCast(sender, IDisposable))

            If Me.IsDisposed Then Exit Sub
            grdPreview.UltraGrid.Text = String.Empty

            If e.Error IsNot Nothing Then
                grdPreview.LoadException = New Exception("Could not generate preview.  The model file may be invalid or unavailable.", e.Error)

                Exit Sub
            End If

            Dim xlDs = DirectCast(e.Result, DataSet)
            grdPreview.LoadException = Nothing
            grdPreview.InitControl(xlDs)

            GenerateFormattedPreview()
        Catch ex As Exception
            grdPreview.LoadException = New Exception("Could not generate preview.  An error occurred while attemping to bind the data.", ex)
        End Try

    End Sub
#End Region 'REFRESH PREVIEW

#Region "GENRERATE FORMATTED PREVIEW"

    ''' <summary>
    ''' Last formatted table; ApplyPreviewColumnMask copies it as the input for masking.
    ''' </summary>
    Private m_FormatedPreview As DataTable
    ''' <summary>
    ''' Builds the formatted preview from a copy of the raw preview, so the raw grid keeps the
    ''' file's values. Both the raw data and the mapping must be loaded; if either is missing, a
    ''' message appears on the grid and nothing else changes. Any failure becomes the grid's load
    ''' exception.
    ''' </summary>
    Private Sub GenerateFormattedPreview()
        Try
            grdFormattedPreview.UltraGrid.Text = String.Empty
            Dim dspreview = grdPreview.GridDataset

            If dspreview Is Nothing Then
                grdFormattedPreview.UltraGrid.Text = "Preview is not yet loaded"
                Return
            ElseIf m_treeColumns.IsDataInitialized = False Then
                grdFormattedPreview.UltraGrid.Text = "Column Mapping is not yet loaded"
                Return
            End If

            Dim dsformatted = dspreview.Copy
            Dim dtformatted = dsformatted.Tables(0)

            'Load Column Mapping Datatable into the DTO Column Mapping Object
            Dim schColumns As New Unique.CAIRS.Common.Schema.BillingFundedProgramImportTemplateColumnMapping
            Dim dtMapping As DataTable = m_treeColumns.PrimaryBand.PrimaryDataTable
            Dim transfer As New TransferFromDataSet(Of DTOBasic)
            ' Mapping rows are read in mapping-table order. That order decides both duplicate
            ' detection and which preview column each mapping transforms.
            Dim lstDTOColumnMapping As List(Of DTOBasic) = transfer.TransferFromDataTable(dtMapping)

            'Generate List Of DuplicateColumns
            m_duplicateColList.Clear()
            ' Only consecutive mapping rows with the same ColumnIndex count as duplicates, and
            ' each extra row adds one entry. Example: indices 0, 1, 1, 1, 2 give the list 1, 1,
            ' while indices 1, 0, 1 give an empty list. The -1 start keeps the first row from
            ' matching.
            Dim intLastColumnIndex As Short = -1
            For Each dtoColumn In lstDTOColumnMapping
                Dim intCurrentColumnIndex As Short = dtoColumn.ColumnIndex
                If intLastColumnIndex = intCurrentColumnIndex Then
                    m_duplicateColList.Add(intCurrentColumnIndex)
                End If
                intLastColumnIndex = intCurrentColumnIndex
            Next

            'Create The Duplicate Columns
            dtformatted = CreateAdditonalMappedColumns(dtformatted)

            Dim helpImport As New Unique.CAIRS.Common.Helpers.DAOCore.Billing.FundedProgram.ImportManager(dtformatted)
            ' Nothing for an Integer is 0. The index advances for every mapping row, skipped or
            ' not, so mapping row n (counting from 0) transforms column n of dtformatted.
            Dim colLoopIndex As Integer = Nothing
            For Each dtoColumn In lstDTOColumnMapping

                Dim columnData = helpImport.TryGetDataColumnAtIndex(colLoopIndex)
                colLoopIndex += 1
                ' Columns the import manager cannot find at that index are left unchanged.
                If columnData Is Nothing Then
                    Continue For
                End If

                GenerateFormattedPreview_TransformValues(dtoColumn, dtformatted, columnData, helpImport)
            Next

            ' dtformatted is still the first table of dsformatted, because the duplicated columns
            ' were added to it in place, so they appear in this grid.
            grdFormattedPreview.InitControl(dsformatted)

            m_FormatedPreview = dtformatted

            ' A masked preview follows every formatted preview that completes.
            ApplyPreviewColumnMask()
        Catch ex As Exception
            grdFormattedPreview.LoadException = ex
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one copied column per entry in m_duplicateColList, right after the column it copies,
    ''' so each duplicate mapping has its own column to transform. The copied ordinal is the entry
    ''' plus loopCount, which also covers columns inserted by earlier entries. Example: for the list
    ''' 1, 3, the first pass copies ordinal 2 into Name_1 at ordinal 3, and the second copies
    ''' ordinal 5 into a _2 column at ordinal 6. Each new column is typed String, takes the source
    ''' caption and receives its values row by row.
    ''' </summary>
    Private Function CreateAdditonalMappedColumns(dtFormatted As DataTable) As DataTable
        Dim loopCount As Integer = 1
        For Each indexValue In m_duplicateColList
            Dim currentIndex As Integer = Unique.Utilities.ConvHelper.TryInteger(indexValue, 0) + loopCount
            Dim oldColumnName = dtFormatted.Columns(Unique.Utilities.ConvHelper.TryInteger(currentIndex, 0)).ColumnName
            Dim newColumnName = oldColumnName & "_" & loopCount
            Dim newColumnCaption = dtFormatted.Columns(Unique.Utilities.ConvHelper.TryInteger(currentIndex, 0)).Caption
            Dim newColumn As New DataColumn(newColumnName, GetType(String))
            dtFormatted.Columns.Add(newColumn)
            newColumn.SetOrdinal(currentIndex + 1)
            newColumn.Caption = newColumnCaption

            'Add Values from old column to new column
            For intRow As Integer = 0 To dtFormatted.Rows.Count - 1
                dtFormatted.Rows(intRow)(newColumnName) = dtFormatted.Rows(intRow)(oldColumnName)
            Next

            loopCount += 1
        Next

        Return dtFormatted
    End Function

    ''' <summary>
    ''' Rewrites one column in place, for every row, with the import manager's transformations for
    ''' that mapping. A mapping that needs none leaves the column untouched.
    ''' </summary>
    Private Sub GenerateFormattedPreview_TransformValues(dtoColumn As DTOBasic,
                                                         dtFormatted As DataTable,
                                                         dColData As DataColumn,
                                                         helpImport As Unique.CAIRS.Common.Helpers.DAOCore.Billing.FundedProgram.ImportManager)
        If Not helpImport.NeedsTransformation(dtoColumn) Then
            Exit Sub
        End If
        For Each dRow As DataRow In dtFormatted.Rows
            dRow(dColData) = helpImport.ApplyTransformationsToValue(dRow(dColData), dtoColumn)
        Next


    End Sub

#End Region 'GENRERATE FORMATTED PREVIEW

#Region "Masked Data"

    ''' <summary>
    ''' Queues masking of the latest formatted preview. Both tables are copied so the worker
    ''' operates on copies, and the preview copy is renamed so ApplyMaskToPreview and
    ''' UpdateMaskedPreviewGrid can find it. While a worker runs, this only leaves
    ''' m_maskNeedsRefresh True, so repeated calls during one pass collapse into a single further
    ''' pass with the newest data.
    ''' </summary>
    Private Sub ApplyPreviewColumnMask()
        ' apply mask
        Dim dtPreview = m_FormatedPreview
        If dtPreview Is Nothing Then
            Exit Sub
        End If

        Dim dtMaskedPreview = dtPreview.Copy
        dtMaskedPreview.TableName = TableNameMaskedPreview
        Dim dtMapping = m_treeColumns.PrimaryBand.PrimaryDataTable.Copy
        Dim dsMask As New DataSet
        dsMask.Tables.Add(dtMaskedPreview)
        dsMask.Tables.Add(dtMapping)

        m_maskNeedsRefresh = True

        If bgMaskPreview Is Nothing Then
            bgMaskPreview = New ComponentModel.BackgroundWorker
            m_maskNeedsRefresh = False
            bgMaskPreview.RunWorkerAsync(dsMask)
        End If
    End Sub

    ''' <summary>
    ''' A failure is returned in e.Result as the Exception object, so the completion handler tells
    ''' success from failure by the result's type rather than by e.Error.
    ''' </summary>
    Private Sub bgMaskPreview_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles bgMaskPreview.DoWork
        Try
            Dim dsMask As DataSet = DirectCast(e.Argument, DataSet)
            ApplyPreviewColumnMask_DoWork(dsMask)
            e.Result = dsMask
        Catch ex As Exception
            e.Result = ex
        End Try
    End Sub

    ''' <summary>
    ''' Releases the finished worker before deciding whether to start another. If newer data arrived
    ''' while it ran, the result is dropped and masking runs again; otherwise the result is shown.
    ''' </summary>
    Private Sub bgMaskPreview_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles bgMaskPreview.RunWorkerCompleted
        Try

            ObjectHelper.DestroyObject(bgMaskPreview)
            If Me.IsDisposed Then Exit Sub

            If m_maskNeedsRefresh Then
                ApplyPreviewColumnMask()
            Else
                UpdateMaskedPreviewGrid(e.Result)
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Schema of the mapping table. ApplyMaskToPreview uses its TableName to find the mapping copy
    ''' in the mask dataset and its field names to read each Mask.
    ''' </summary>
    Private ReadOnly Property SchColumnMap As Unique.CAIRS.Common.Schema.BillingFundedProgramImportTemplateColumnMapping
        Get
            Return m_actionColumns.DisplayList.SchemaRef
        End Get
    End Property

    ''' <summary>
    ''' The flag is cleared on the UI thread just before the worker starts, marking this snapshot as taken. Any
    ''' ApplyPreviewColumnMask call made while the worker runs sets it back to True, and the
    ''' completion handler then masks again with the newer data.
    ''' </summary>
    Private Sub ApplyPreviewColumnMask_DoWork(dsMask As DataSet)
        ApplyMaskToPreview(dsMask, SchColumnMap)
    End Sub

    ''' <summary>
    ''' Masks the copied preview in place. Mapping rows are counted from 1, and row n is applied to
    ''' preview column n counting from 0, so the first mapping row masks the second column. Rows
    ''' with a blank Mask still advance the count. Example: a mask on the third mapping row applies
    ''' to column 3 of every preview row, provided the preview has at least four columns.
    ''' </summary>
    Private Sub ApplyMaskToPreview(dsMask As DataSet, schColumns As Unique.CAIRS.Common.Schema.BillingFundedProgramImportTemplateColumnMapping)
        Dim dtFileLocation = dsMask.Tables(TableNameMaskedPreview)
        Dim dtColumns = dsMask.Tables(schColumns.TableName)

        Dim oMask As New MaskDropdown
        Dim intColIndex As Integer
        For Each drColumn As DataRow In dtColumns.Rows
            intColIndex += 1

            'make sure there is a mask
            Dim strMaskCode As String = drColumn(schColumns.Fn(MappingFields.Mask)).ToString.Trim
            If strMaskCode = String.Empty Then
                Continue For
            End If

            'convert mask to format objects
            Dim lstFormat As List(Of MaskItem) = oMask.TranslateMask(strMaskCode)

            'make sure the data preview has values for the column
            If dtFileLocation.Columns.Count <= intColIndex Then
                Continue For
            End If

            'apply mask to each row
            For Each drFileLocation As DataRow In dtFileLocation.Rows
                Dim strValue As String = drFileLocation(intColIndex).ToString
                ' Each cell is masked as its ToString text, and the masked text replaces the cell
                ' value.
                drFileLocation(intColIndex) = oMask.ApplyMask(strValue, lstFormat)
            Next
        Next
    End Sub

    ''' <summary>
    ''' With the duration flag, the value is read as minutes and converted to whole seconds,
    ''' dropping any fraction: 1.5 gives 90 and 2.01 gives 120. Without the flag, the value must
    ''' already convert to Long. Conversion failures are rethrown as an ApplicationException that
    ''' keeps the original as its inner exception.
    ''' </summary>
    Private Function ConvertDurationToSeconds(value As Object, containsDurationMask As Boolean) As Long
        Try
            If containsDurationMask Then
                Return CType(Int(ConvertDurationToMinutes(value) * 60), Long)
            Else
                Return CType(value, Long)
            End If
        Catch ex As Exception
            Throw New ApplicationException("Unable to convert duration value to seconds.  The duration mask must be used to convert this value to the proper format.", ex)
        End Try
    End Function
    ''' <summary>
    ''' Accepts anything that converts to Double, such as a number or a numeric string.
    ''' </summary>
    Private Function ConvertDurationToMinutes(value As Object) As Double
        Try
            Return CType(value, Double)
        Catch ex As Exception
            Throw New ApplicationException("Unable to convert duration value to minutes as decimal.  The duration mask must be used to convert this value to the proper format.", ex)
        End Try
    End Function

    ''' <summary>
    ''' Shows the masking result unless newer data is waiting, in which case masking is queued again
    ''' instead. A DataSet binds its masked table, an Exception from the worker is shown as text in
    ''' the grid, and anything else shows a placeholder.
    ''' </summary>
    Private Sub UpdateMaskedPreviewGrid(result As Object)
        Try
            If m_maskNeedsRefresh Then
                ApplyPreviewColumnMask()
                Exit Sub
            End If
            If TypeOf result Is DataSet Then
                Dim ds As DataSet = DirectCast(result, DataSet)
                grdPreviewMasked.ClearGridContents(String.Empty)
                grdPreviewMasked.InitControl(ds, , ds.Tables.IndexOf(TableNameMaskedPreview))
                grdPreviewMasked.UltraGrid.Rows.Band.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.CellSelect
            ElseIf TypeOf result Is Exception Then
                Dim ex As Exception = DirectCast(result, Exception)
                grdPreviewMasked.ClearGridContents(ex.ToString)
            Else
                grdPreviewMasked.ClearGridContents("(no data loaded)")
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub
#End Region 'Masked Data

#Region "Necessary overrides"

    ''' <summary>
    ''' A form with unsaved mapping edits reports changes even when the main record is unchanged.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            Return MyBase.HasChanges OrElse HasChangesColumnMapping
        End Get
    End Property
    ''' <summary>
    ''' False until the mapping controller exists and has finished loading, so a form that is still
    ''' loading reports no mapping changes.
    ''' </summary>
    Private ReadOnly Property HasChangesColumnMapping As Boolean
        Get
            If m_treeColumns Is Nothing Then Return False
            If m_treeColumns.IsDataInitialized = False Then Return False
            Return m_treeColumns.HasChanges
        End Get
    End Property
#End Region 'Necessary overrides

#Region "Save and Cancel"
    ''' <summary>
    ''' Saves the mapping rows, only when they have changes, before the base after-save step. A
    ''' failed mapping save returns False and skips that step.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If HasChangesColumnMapping Then
            If Not m_treeColumns.SaveData Then
                Return False
            End If
        End If

        Return MyBase.SaveDetails_AfterSave()
    End Function

#End Region 'Save and Cancel

#Region "Export"
    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_treeColumns, "Column Mapping"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(grdPreview, "Data Preview"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(grdFormattedPreview, "Formatted Preview"))
    End Sub
#End Region 'Export

#Region "Called during Add"
    ''' <summary>
    ''' Writes the initial path and sheet into the record, rebuilds the mapping rows from that
    ''' file's header and loads the preview. The forced read clears _initialModelFilePath, so a
    ''' later AfterDataLoaded does not add the header rows a second time.
    ''' </summary>
    Public Sub InitializeDataPreviews()
        Me(MainFields.Model_File_Path.ToString, True) = _initialModelFilePath
        Me(MainFields.Sheet_Number.ToString, True) = _sheetNumber
        AddInitialColumnMappingRecordsIfNeeded(True)
        RefreshFilePreview()
    End Sub
#End Region 'Called during Add

    ''' <summary>
    ''' This flag is set and cleared on the UI thread.
    ''' </summary>
    Private m_maskNeedsRefresh As Boolean
    ''' <summary>
    ''' Name given to the copied table being masked; ApplyMaskToPreview and UpdateMaskedPreviewGrid
    ''' look the table up by this name.
    ''' </summary>
    Private Const TableNameMaskedPreview As String = "Masked_Preview"

End Class
