' Edits one bulk import project and the data attached to it. The main detail control holds the
' project row; once the project loads, three child areas load asynchronously: a grid of import
' files, a grid of import records, and a multi-model settings editor. Saving runs in a fixed
' order: settings, then the file grid, then the import-record grid, then the base save. The shared
' flag m_hasPrimaryChanges carries "project or settings changed" into the import-record save. File
' import, report import, record building and switch sync run as background processes, only one at
' a time, and the record reloads afterwards only when nothing is left unsaved. A change to the
' import type or the selected switch reloads the import-record grid, and the flags m_inPhoneLoad
' and m_needPhoneReload queue a reload asked for while one is already running.
Option Explicit On
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.GridTreeController

Public Class FrmBulkImportProjectDetail
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Binds the generic edit base to the BulkImportProject action set. amcMain is handed to the
    ''' base as amcDetails only after InitializeComponent has created it, so the base's load and
    ''' save code works through this form's main detail control.
    ''' </summary>
    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.BulkImportProject(), Nothing, False)

        InitializeComponent()
        MyBase.amcDetails = Me.amcMain
        cntImportFile.GridSearchControl1.Visible = False
        cntImportPhone.GridSearchControl1.BannerLabelText = "Imported Records"

        Me.FormLayoutVersion = 7
        Me.FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    ''' <summary>
    ''' Latched true when the project row, the settings or the file grid has changes while the
    ''' import-record tree exists. It makes SaveImportPhoneList save even with no edited rows, and
    ''' only that method's Finally block clears it.
    ''' </summary>
    Private m_hasPrimaryChanges As Boolean
    ''' <summary>
    ''' Returns the base's answer unchanged but, once the import-record tree exists, also latches
    ''' m_hasPrimaryChanges. The If(...) form keeps the flag true once set, so a later call
    ''' reporting no changes cannot clear it before the phone list is saved.
    ''' </summary>
    Protected Overrides Function SaveDetails_NeedToSaveAMCData() As Boolean
        Dim hasAmcChanges As Boolean = MyBase.SaveDetails_NeedToSaveAMCData()
        If Me.m_treePhoneImport IsNot Nothing Then
            'The primary model state/DTO is on this tree
            m_hasPrimaryChanges = If(m_hasPrimaryChanges, True, hasAmcChanges)

        End If

        Return hasAmcChanges
    End Function

    ''' <summary>
    ''' The order matters: the settings and file saves can set m_hasPrimaryChanges, which
    ''' SaveImportPhoneList then reads. Any step returning False stops the chain before the later
    ''' saves and the base after-save run.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not SaveImportSettings() Then Return False
        If Not SaveImportFile() Then Return False
        If Not SaveImportPhoneList() Then Return False

        Return MyBase.SaveDetails_AfterSave()
    End Function

    Private Function SaveImportFile() As Boolean
        ' With no file-grid changes the step succeeds without touching the flag; otherwise the
        ' flag is set so the import-record save that follows also runs.
        If Not HasChangesImportFile() Then Return True
        m_hasPrimaryChanges = True
        Return m_treeImportFile.SaveData()
    End Function

    Private Function SaveImportPhoneList() As Boolean
        ' HasChangesPhoneList is also true when only the latched flag is set, so a project-only
        ' change still reaches the tree save.
        If Not HasChangesPhoneList() Then Return True

        ' When primary data changed, a one-time model with the pending-records update action,
        ' keyed by this project's GUID, is attached to the tree save.
        If m_hasPrimaryChanges Then
            m_treePhoneImport.OneTimeSaveModel = New ModelState("BulkImportProject.UPDATE.PendingImportRecords")
            m_treePhoneImport.OneTimeSaveModel.HashTable("GUID") = Me.GuidFieldValue
        End If
        ' The Finally block clears the latched flag whether SaveData returns True, returns False
        ' or throws, so the next save starts clean.
        Try
            Return m_treePhoneImport.SaveData()
        Finally
            m_hasPrimaryChanges = False
        End Try
    End Function

    ''' <summary>
    ''' Validates the settings editor first; a validation failure returns False and aborts the whole
    ''' save chain in SaveDetails_AfterSave.
    ''' </summary>
    Private Function SaveImportSettings() As Boolean
        If Not HasChangesImportSettings() Then Return True
        If Not cntImportSpecificSettings.ValidateData(True) Then Return False

        ' The editor's master model is reused with the settings update action key and sent
        ' synchronously; a failed transfer ends the save.
        Dim useModel As ModelState = cntImportSpecificSettings.MasterModel
        useModel.ActionKey = "BulkImportRecord.UPDATE.Settings"
        If Not WinController.TransferControl(useModel, Me, True) Then Return False

        'Reaccept changes on the model list - This handles saving changes with the BulkImportRecord
        'being a reference to the BulkImportProject and the modified date/user also being considered different
        For Each editor As MultiModelEditControl.ModelControl In cntImportSpecificSettings.EditorList
            ' Editors that are not AddModifyDisplayControl give Nothing from TryCast, and the ?.
            ' test then skips them, as it skips controls whose data has not finished loading.
            Dim amcControl As AddModifyDisplayControl = TryCast(editor.EditControl, AddModifyDisplayControl)
            If amcControl?.DataInitialized = True Then amcControl.AcceptChanges()
        Next

        Return True
    End Function


    ''' <summary>
    ''' Checks the base form first, then the settings, the file grid and the import-record grid.
    ''' Evaluation stops at the first True, so HasChangesImportSettings, which can latch
    ''' m_hasPrimaryChanges, only runs when the base reports no changes.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If MyBase.HasChanges Then Return True
            If HasChangesImportSettings() Then Return True
            If HasChangesImportFile() Then Return True
            If HasChangesPhoneList() Then Return True
            Return False
        End Get
    End Property

    Private Function HasChangesImportFile() As Boolean
        ' Before the file tree is created the ?. result is Nothing, and the comparison with True
        ' then reports no changes.
        Return m_treeImportFile?.HasChanges = True
    End Function

    Private Function HasChangesPhoneList() As Boolean
        ' A latched primary change counts as a phone-list change even when the tree itself has no
        ' edited rows.
        If m_hasPrimaryChanges Then Return True
        Return m_treePhoneImport?.HasChanges = True
    End Function

    ''' <summary>
    ''' Besides returning the settings editor's change state, this latches m_hasPrimaryChanges once
    ''' the import-record tree exists, as SaveDetails_NeedToSaveAMCData does. Calling HasChanges can
    ''' therefore set the flag as a side effect.
    ''' </summary>
    Private Function HasChangesImportSettings() As Boolean
        Dim hasChanges As Boolean = cntImportSpecificSettings.HasChanges
        If Me.m_treePhoneImport IsNot Nothing Then
            'The primary model state/DTO is on this tree
            m_hasPrimaryChanges = If(m_hasPrimaryChanges, True, hasChanges)
        End If

        Return hasChanges
    End Function


    ''' <summary>
    ''' A new record gets a generated identifier: "IMPORT-", a local timestamp, a dash and a
    ''' seven-digit random number. The format {0,7:D7} zero-pads the number, so 4821 becomes
    ''' "0004821". Both grids then start loading asynchronously, and the import-record load also
    ''' reloads the settings editor.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        If Me.IsNewRecord Then
            Dim bulkImportNumber As String =
                String.Format("{0,7:D7}", Unique.Utilities.Numbers.GenerateRandomNumber(0, 9999999))
            amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.BulkImportProject.Fields.Import_Project_Identifier.ToString(), True, False, False) =
                "IMPORT-" & Date.Now.ToString("yyyyMMdd-HHmmss") & "-" & bulkImportNumber
        End If

        LoadImportFileAsync()
        LoadImportedPhonesAsync(True)

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function


#Region "Load Import File"

    ''' <summary>
    ''' Rebuilt on each load; WithEvents routes its events to the handlers of this form.
    ''' </summary>
    Private WithEvents m_treeImportFile As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Sub LoadImportFileAsync()
        Dim setHelper As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.BulkImportFile(), Nothing)

        ' Destroys any previous controller before a new one is bound to the same UltraGrid, so
        ' each load starts from a fresh controller.
        Unique.Utilities.ObjectHelper.DestroyObject(m_treeImportFile)
        m_treeImportFile = New ControlUtilities.GridTreeController.UniqueGridTreeController(cntImportFile.grdPickList.UltraGrid, setHelper)
        m_treeImportFile.LoadDataAsync(GuidFieldValue)
    End Sub

#End Region

#Region "Load Imported Phones"

    ''' <summary>
    ''' m_inPhoneLoad is true from the start of an import-record load until AfterDataLoaded or
    ''' LoadDataFailed. A load request made in that window only sets m_needPhoneReload, so exactly
    ''' one more load runs after the current one finishes.
    ''' </summary>
    Private m_needPhoneReload As Boolean
    Private m_inPhoneLoad As Boolean
    Private WithEvents m_treePhoneImport As ControlUtilities.GridTreeController.UniqueGridTreeController


    ''' <summary>
    ''' Snapshots from the last load start (project) and the last settings load (set-default).
    ''' NeedToReloadPhoneImport compares the current values against them.
    ''' </summary>
    Private m_lastLoadedProject As BulkImportProject.DTOBasic
    Private m_lastLoadedSetDefault As BulkImportProjectStandardSetDefault.DTOBasic

    ''' <summary>
    ''' A request made during a load is queued, not started. A queued reload is later run with
    ''' False, so it reloads the grid but not the settings editor.
    ''' </summary>
    Private Sub LoadImportedPhonesAsync(alsoReloadImportSettings As Boolean)
        If m_inPhoneLoad Then
            m_needPhoneReload = True
            Return
        End If
        m_inPhoneLoad = True
        ' Search stays disabled until AfterDataLoaded calls InitControl with the new tree.
        cntImportPhone.GridSearchControl1.DisableSearch()
        m_lastLoadedProject = GetImportProjectDTO()

        LoadImportedPhonesAsync_LoadTree()
        If alsoReloadImportSettings Then LoadImportedPhonesAsync_LoadImportSettings()

    End Sub
    ''' <summary>
    ''' Clears any previous load error, then shows an informational "Loading..." message in the grid
    ''' while data loads. The tree receives the project GUID, the project DTO snapshot and the
    ''' current set-default DTO as constants; the set-default is Nothing if the settings have not
    ''' loaded yet. UpdateRibbonState runs while the new tree is still uninitialized, so the import
    ''' and sync ribbon groups stay disabled until the load completes.
    ''' </summary>
    Private Sub LoadImportedPhonesAsync_LoadTree()
        Me.cntImportPhone.grdPickList.LoadException = Nothing
        Dim havHelper As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.BulkImportRecord(), Nothing)
        Unique.Utilities.ObjectHelper.DestroyObject(m_treePhoneImport)
        m_treePhoneImport = New ControlUtilities.GridTreeController.UniqueGridTreeController(cntImportPhone.grdPickList.UltraGrid, havHelper)

        Dim modelStateList As New List(Of Unique.Utilities.UniqueModelStateItem)
        modelStateList.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("GUID", GuidFieldValue))
        modelStateList.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("BulkImportProject", m_lastLoadedProject))
        modelStateList.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("BulkImportProjectStandardSetDefault", GetImportSetDefaultDTO()))

        cntImportPhone.grdPickList.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Loading...")
        m_treePhoneImport.LoadDataAsync(modelStateList)
        UpdateRibbonState()
    End Sub

    ''' <summary>
    ''' The facility-settings reference is cleared because its editor is being reloaded.
    ''' AfterInitImportSpecificSettings assigns it again when the settings editor raises
    ''' AfterDataLoaded.
    ''' </summary>
    Private Sub LoadImportedPhonesAsync_LoadImportSettings()
        Me.m_amcFacilitySettings = Nothing
        Dim modelState As New ModelState("BulkImportRecord.SELECT")
        modelState.HashTable("GUID") = GuidFieldValue
        modelState.HashTable("BulkImportProject") = m_lastLoadedProject
        Me.cntImportSpecificSettings.LoadDataAsync(modelState)
    End Sub

    ''' <summary>
    ''' Reload when nothing has loaded yet, when the import type changed, when a sync-capable type's
    ''' switch changed to a non-empty value, or when the previous load recorded an exception. If a
    ''' sync type has no set-default or an empty switch, this returns False at once without checking
    ''' for a load exception. Example: snapshot Standard_Set with switch A, user picks switch B,
    ''' result True; user clears the switch, result False.
    ''' </summary>
    Private Function NeedToReloadPhoneImport() As Boolean
        If m_lastLoadedProject Is Nothing Then Return True

        Dim projDto As BulkImportProject.DTOBasic = GetImportProjectDTO()
        If projDto.ImportType <> m_lastLoadedProject.ImportType Then Return True

        If ImportTypeAllowsSync() Then
            Dim standardSetDefault As BulkImportProjectStandardSetDefault.DTOBasic = GetImportSetDefaultDTO()
            If standardSetDefault Is Nothing Then Return False
            If standardSetDefault.SwitchGUID = Guid.Empty Then Return False
            If standardSetDefault.SwitchGUID <> m_lastLoadedSetDefault.SwitchGUID Then Return True
        End If

        If m_treePhoneImport?.PrimaryBand?.InitialModelState?.Exception IsNot Nothing Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Built from the current primary row of the detail control, so it reflects unsaved edits.
    ''' </summary>
    Private Function GetImportProjectDTO() As BulkImportProject.DTOBasic
        Dim dr As DataRow = amcDetails.PrimaryDataRow
        Return Unique.CoreBase.DTO.Transfer.From.DataRow(Of BulkImportProject.DTOBasic)(dr)
    End Function

    ''' <summary>
    ''' Nothing until the settings editor has supplied the set-default control.
    ''' </summary>
    Private Function GetImportSetDefaultDTO() As BulkImportProjectStandardSetDefault.DTOBasic
        If m_amcStandardSetDefault Is Nothing Then Return Nothing
        Dim dr As DataRow = m_amcStandardSetDefault.PrimaryDataRow
        Return Unique.CoreBase.DTO.Transfer.From.DataRow(Of BulkImportProjectStandardSetDefault.DTOBasic)(dr)
    End Function

    ''' <summary>
    ''' Nothing while the facility editor is absent or its data is not yet initialized.
    ''' </summary>
    Private Function TryGetSettingsFacilitiesDTO() As BulkImportProjectFacilitiesSettings.DTOBasic
        If m_amcFacilitySettings Is Nothing Then Return Nothing
        If Not m_amcFacilitySettings.DataInitialized Then Return Nothing
        Dim dr As DataRow = m_amcFacilitySettings.PrimaryDataRow
        Return Unique.CoreBase.DTO.Transfer.From.DataRow(Of BulkImportProjectFacilitiesSettings.DTOBasic)(dr)
    End Function
#End Region

#Region "Import From File"

    ''' <summary>
    ''' A process counts as pending while a helper exists and is not cancelled. The helper is
    ''' released only by DeallocateUploadHelper: on UploadCompleted, or when the file dialog is
    ''' declined.
    ''' </summary>
    Private Function CheckIfUploadPending() As Boolean
        Dim isPending As Boolean = m_uploadHelper IsNot Nothing AndAlso Not m_uploadHelper.IsCancelled
        If isPending Then
            DisplayMessage.Show("A bulk process is already either being configured or is currently running.  The previous process must complete before starting another one.")
        End If
        Return isPending
    End Function

    ''' <summary>
    ''' Checks for a pending process, then prompts to save, then sends an asynchronous build
    ''' request. The request carries the project GUID, the retry flag under the key "Select All",
    ''' and the grid's current search text. Completion goes through AfterProcessCompleted.
    ''' </summary>
    Friend Sub BuildRecords(retryFailures As Boolean)
        If CheckIfUploadPending() Then Return
        If Not ParentEditForm.PromptSaveBeforeContinue(True) Then Return

        Dim bulkRecordModel As New ModelState("BulkImportRecord.INSERT.BuildRecords")
        bulkRecordModel.HashTable("GUID") = GuidFieldValue
        bulkRecordModel.HashTable("Select All") = retryFailures
        bulkRecordModel.HashTable("SearchText") = Me.cntImportPhone.GridSearchControl1.GetSearchString(False)
        WinController.TransferControlAsync(bulkRecordModel, AddressOf BuildStandardSets_Complete, "Building imported data.  Please wait...")

    End Sub

    Private Sub BuildStandardSets_Complete(sender As Object, e As ModelState)
        AfterProcessCompleted()

    End Sub

    ''' <summary>
    ''' A template must exist, which needs a loaded import-record tree, before the save prompt is
    ''' shown. The completion handler is attached before the dialog opens. If the user declines the
    ''' dialog, the helper is released at once so later imports are not blocked. Otherwise the
    ''' helper is initialized from the project DTO and the settings master model, and
    ''' UploadCompleted fires later.
    ''' </summary>
    Public Sub ImportDataFromFile()
        If CheckIfUploadPending() Then Return

        Dim tmpl As DataSet = GetImportTemplateDataset()
        If tmpl Is Nothing Then Return
        If Not ParentEditForm.PromptSaveBeforeContinue(True) Then Return

        ' Read after the save prompt, so the values reflect what was just saved.
        Dim projDTO As BulkImportProject.DTOBasic = Me.GetImportProjectDTO()
        Dim facSetDto As BulkImportProjectFacilitiesSettings.DTOBasic = Me.TryGetSettingsFacilitiesDTO()

        m_uploadHelper = New BulkImportFileUploadHelper()
        m_uploadHelper.Source.Template = tmpl

        AddHandler m_uploadHelper.UploadCompleted, AddressOf UploadCompleted
        If FrmDataImport.ShowForFile(m_uploadHelper.Source) Then
            m_uploadHelper.InitializeData(projDTO)
            m_uploadHelper.Data.SetDTOFromModel(cntImportSpecificSettings?.MasterModel)
        Else
            DeallocateUploadHelper()
        End If
    End Sub

    ''' <summary>
    ''' The single in-flight upload; while it is non-null and not cancelled, CheckIfUploadPending
    ''' blocks every other bulk process.
    ''' </summary>
    Private m_uploadHelper As BulkImportFileUploadHelper
    Private Sub UploadCompleted(sender As Object, e As EventArgs)
        DeallocateUploadHelper()
        AfterProcessCompleted()
    End Sub

    ''' <summary>
    ''' Removes the handler before dropping the reference, so the released helper no longer calls
    ''' back into this form.
    ''' </summary>
    Private Sub DeallocateUploadHelper()
        If m_uploadHelper Is Nothing Then Return
        RemoveHandler m_uploadHelper.UploadCompleted, AddressOf UploadCompleted
        m_uploadHelper = Nothing
    End Sub

    ''' <summary>
    ''' Returns at once if the form is disposed. With unsaved edits, reloading would discard them,
    ''' so the user is told to save and refresh instead. Otherwise LoadDetails reloads the record,
    ''' which runs LoadDetails_AfterLoad again and restarts both grid loads.
    ''' </summary>
    Private Sub AfterProcessCompleted()
        If Me.IsDisposed Then Return
        If Me.HasChanges Then
            DisplayMessage.ShowMessage("The process has been completed.  Reloading would result in losing the current changes.  Please save and refresh this record to see the uploaded data.", MsgBoxStyle.OkOnly, Nothing)
        Else
            LoadDetails(Me.GuidFieldValue)
        End If
    End Sub

    ''' <summary>
    ''' Same setup as ImportDataFromFile, but the source is a report titled "Configured Sets" and
    ''' the helper is initialized after the report dialog returns.
    ''' </summary>
    Public Sub ImportPhoneFromReport()
        If CheckIfUploadPending() Then Return


        Dim tmpl As DataSet = GetImportTemplateDataset()
        If tmpl Is Nothing Then Return
        If Not ParentEditForm.PromptSaveBeforeContinue(True) Then Return


        Dim projDTO As BulkImportProject.DTOBasic = Me.GetImportProjectDTO()
        m_uploadHelper = New BulkImportFileUploadHelper()
        m_uploadHelper.Source.Template = tmpl
        AddHandler m_uploadHelper.UploadCompleted, AddressOf UploadCompleted

        FrmDataImport.ShowForReport("Configured Sets", m_uploadHelper.Source)

        m_uploadHelper.InitializeData(projDTO)
        m_uploadHelper.Data.SetDTOFromModel(cntImportSpecificSettings?.MasterModel)
    End Sub

    ''' <summary>
    ''' If the import-record tree is not loaded, the message explains why: a sync type without a
    ''' switch, a failed load, or a load still running. It then returns Nothing so the caller stops.
    ''' </summary>
    Private Function GetImportTemplateDataset() As DataSet
        If m_treePhoneImport?.IsDataInitialized <> True Then
            'Some basic checks so we can display an idiot proof message.
            Dim projDTO As BulkImportProject.DTOBasic = GetImportProjectDTO()
            Dim standardSetDefault As BulkImportProjectStandardSetDefault.DTOBasic = GetImportSetDefaultDTO()
            If ImportTypeAllowsSync() AndAlso If(standardSetDefault?.SwitchGUID, Guid.Empty) = Guid.Empty Then
                MessageBox.Show("Please select a switch before importing data.")
            ElseIf m_treePhoneImport?.PrimaryBand?.InitialModelState?.Exception IsNot Nothing Then
                MessageBox.Show("Import phone data failed to initialize.  Please review .")
            Else
                MessageBox.Show("Import phone data not yet loaded.  Please wait until data loads and try again.")
            End If
            Return Nothing
        End If

        ' DataSet.Clone copies the tables and columns but no rows, so the template has the loaded
        ' layout with no data. The process-notes and status columns are hidden on the clone.
        Dim ds As DataSet = m_treePhoneImport.PrimaryDataSet.Clone()
        If ds Is Nothing Then Return Nothing

        Dim dt As DataTable = ds.Tables(0)
        Dim schemaObj As IBulkImportRecordBase = GetSchemaPhoneImport()

        Unique.CoreBase.Binding.ADONet.Properties.ColumnVisible(dt.Columns(schemaObj.FnImportProcessNotes), True) = False
        Unique.CoreBase.Binding.ADONet.Properties.ColumnVisible(dt.Columns(schemaObj.FnImportStatus), True) = False


        Return ds
    End Function

    ''' <summary>
    ''' Reads the schema object stored under "SchemaObject" in the tree's initial model state.
    ''' PrimaryBand and InitialModelState are used without null checks, so call this only on a
    ''' loaded tree.
    ''' </summary>
    Private Function GetSchemaPhoneImport() As IBulkImportRecordBase
        Return DirectCast(m_treePhoneImport.PrimaryBand.InitialModelState.HashTable("SchemaObject"), IBulkImportRecordBase)
    End Function


    ''' <summary>
    ''' Sets defaults on new rows: status Not_Started and this project's GUID. Standard-set schemas
    ''' also get a placeholder directory number, and work-order schemas a placeholder order number.
    ''' </summary>
    Private Sub m_treePhoneImport_AfterRowAdded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treePhoneImport.AfterRowAdded
        Dim schemaObj As IBulkImportRecordBase = GetSchemaPhoneImport()
        e.rowManagerForNewRow.UpdateFieldIfFound(schemaObj.FnImportStatus, BulkImportFile.ImportStatus.Not_Started)
        e.rowManagerForNewRow.UpdateFieldIfFound(schemaObj.FnBulkImportProjectGUID, Me.GuidFieldValue)

        If TypeOf schemaObj Is IBulkImportRecordStandardSet Then
            e.rowManagerForNewRow.UpdateFieldIfFound(CType(schemaObj, IBulkImportRecordStandardSet).FnStandardDirectoryNumber, "(Next Available Number)")
        End If

        If TypeOf schemaObj Is BulkImportWorkOrder.SchemaName Then
            e.rowManagerForNewRow.UpdateFieldIfFound(CType(schemaObj, BulkImportWorkOrder.SchemaName).FnOrderNumber, "Automatic By Setting")
        End If
    End Sub

    ''' <summary>
    ''' Shows the load exception in the grid in place of "Loading...", marks it handled, and clears
    ''' the in-load flag so the next request starts a new load.
    ''' </summary>
    Private Sub m_treePhoneImport_LoadDataFailed(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.ErrorEventArgs) Handles m_treePhoneImport.LoadDataFailed
        Me.cntImportPhone.grdPickList.LoadException = e.Exception
        e.Handled = True
        Me.m_inPhoneLoad = False
    End Sub


#End Region


#Region "Sync Now"

    ''' <summary>
    ''' New records and records without changes continue with no prompt; otherwise the result
    ''' follows PromptSaveBeforeContinue.
    ''' </summary>
    Private Function PromptThenSaveIfExisting() As Boolean
        If Me.IsNewRecord Then Return True
        If Not Me.HasChanges Then Return True
        If Not ParentEditForm.PromptSaveBeforeContinue(True) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Returns Guid.Empty when no set-default exists or the settings have not loaded.
    ''' </summary>
    Private Function GetSwitchGuid() As Guid
        Return If(GetImportSetDefaultDTO()?.SwitchGUID, Guid.Empty)
    End Function


    ''' <summary>
    ''' The reload check runs only when checkForReload is set; SyncNow passes True and SyncCancel
    ''' False. Then the import type must allow sync. Each refusal can show its own message.
    ''' </summary>
    Private Function ShouldAllowSync(showMessageIfNotAllowed As Boolean, checkForReload As Boolean) As Boolean
        If checkForReload AndAlso NeedToReloadPhoneImport() Then
            If showMessageIfNotAllowed Then DisplayMessage.ShowMessage("Import data needs to reload.  Please try again after loading has completed.", MsgBoxStyle.OkOnly, Nothing)
            Return False
        End If

        If Not ImportTypeAllowsSync() Then
            If showMessageIfNotAllowed Then DisplayMessage.ShowMessage("The currently selected import type does not require a switch sync.", MsgBoxStyle.OkOnly, Nothing)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Only Standard_Set returns True; every other import type returns False.
    ''' </summary>
    Public Function ImportTypeAllowsSync() As Boolean
        Dim projDto As BulkImportProject.DTOBasic = GetImportProjectDTO()
        Select Case projDto.ImportType
            Case BulkImportProject.ImportType.Standard_Set
                Return True
        End Select
        Return False
    End Function


    ''' <summary>
    ''' Checks in order that sync is allowed, that no bulk process is pending, and that an existing
    ''' dirty record gets saved. It then shows the pending-changes dialog and, if confirmed, records
    ''' the sync state with isCancelled False.
    ''' </summary>
    Friend Sub SyncNow()

        If Not ShouldAllowSync(True, True) Then Return

        If CheckIfUploadPending() Then Return

        If Not PromptThenSaveIfExisting() Then Return


        Dim pendingModel As Unique.CAIRS.WPF.Areas.PendingChange.PendingChangesViewModel = GetPendingChangesModel()
        If StandardSyncHelper.ShowSync(pendingModel) Then
            BulkUpdateSyncState(pendingModel, False)

        End If

    End Sub

    ''' <summary>
    ''' Replaces the view model's data with a new PendingChangesModel, then builds the save model
    ''' with the project GUID and the cancel flag. The run settings go into the model state so
    ''' BulkUpdateSyncState_Complete can read them back.
    ''' </summary>
    Friend Sub BulkUpdateSyncState(pendingModel As Unique.CAIRS.WPF.Areas.PendingChange.PendingChangesViewModel, isCancelled As Boolean)
        pendingModel.Data = New Unique.Framework.Logging.Model.PendingChangesModel(True)

        Dim bulkRecordModel As ModelState = pendingModel.CreateSaveModel("BulkImportRecord.INSERT.UpdateSyncChangeStatus")
        bulkRecordModel.HashTable("GUID") = Me.GuidFieldValue
        bulkRecordModel.HashTable("IsCanceled") = isCancelled
        pendingModel.RunSetting.SetInModelState(bulkRecordModel)

        WinController.TransferControlAsync(bulkRecordModel, AddressOf BulkUpdateSyncState_Complete, "Updating sync state.  Please wait...")
    End Sub

    ''' <summary>
    ''' Reloads the record or warns the user first, then starts the switch sync when the returned
    ''' run settings ask for an immediate sync. Exceptions go to the error form.
    ''' </summary>
    Private Sub BulkUpdateSyncState_Complete(sender As Object, e As ModelState)
        Try
            AfterProcessCompleted()

            Dim runSetting As Unique.Framework.Logging.Model.PendingRunSettings = Unique.Framework.Logging.Model.PendingRunSettings.GetFromModelState(e)
            If runSetting.ShouldSyncNow Then RunCesSyncProcess(runSetting)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the sync for the "BulkImportProject" table, this record and the current switch;
    ''' completion goes to ResyncFromSwitchComplete.
    ''' </summary>
    Private Sub RunCesSyncProcess(runSetting As Unique.Framework.Logging.Model.PendingRunSettings)

        StandardSyncHelper.SyncNow("BulkImportProject", GuidFieldValue, GetSwitchGuid(),
                                   True, AddressOf ResyncFromSwitchComplete,
                                   Nothing, runSetting, False)
    End Sub


    ''' <summary>
    ''' Does nothing if the form is disposed or hidden. Otherwise it uses the same unsaved-changes
    ''' rule as AfterProcessCompleted, but refreshes through the parent form.
    ''' </summary>
    Private Sub ResyncFromSwitchComplete(sender As Object, e As UICore.MonitoringCompleteEventArgs)
        If Me.IsDisposed OrElse Not Me.Visible Then Return
        If Me.HasChanges Then
            DisplayMessage.Show("The sync has completed.  To see any changes, please refresh the record and save any changes.")
        Else
            Me.ParentEditForm.RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Loads the run settings for the current switch synchronously, marks the change as bulk, and
    ''' fills a new request DTO that names this project as the record to sync.
    ''' </summary>
    Private Function GetPendingChangesModel() As Unique.CAIRS.WPF.Areas.PendingChange.PendingChangesViewModel
        Dim model As New Unique.CAIRS.WPF.Areas.PendingChange.PendingChangesViewModel()

        model.RunSetting = Unique.CAIRS.WPF.Areas.Switch.PendingRunSettingsLoader.LoadNow(GetSwitchGuid())
        model.StatusMessage = "(Sync All Records.  To view individual changes, open each record in the imported phones pane and click the Sync option in the standard set record.)"
        model.IsBulkChange = True
        model.DTORequest = New Unique.DTO.Model.DTOStateWrapper(Of SwitchSyncRequest.DTOBasic)
        model.DTORequest.StartNew(True)
        model.DTORequest.DTO.SyncRecordGUID = Me.GuidFieldValue
        model.DTORequest.DTO.SwitchGUID = GetSwitchGuid()
        model.DTORequest.DTO.SyncRecordTable = "BulkImportProject"
        Return model
    End Function
#End Region

#Region "Sync Cancel"

    ''' <summary>
    ''' Skips the reload check and the save prompt that SyncNow uses. If the cancel dialog is
    ''' confirmed, it records the sync state with isCancelled True.
    ''' </summary>
    Friend Sub SyncCancel()
        If Not ShouldAllowSync(True, False) Then Return
        If CheckIfUploadPending() Then Return

        Dim pendingModel As Unique.CAIRS.WPF.Areas.PendingChange.PendingChangesViewModel = GetPendingChangesModel()
        If StandardSyncHelper.ShowCancelSync(pendingModel) Then
            BulkUpdateSyncState(pendingModel, True)
        End If
    End Sub
#End Region


#Region "Ribbon state update"

    ''' <summary>
    ''' The import group is enabled once the import-record tree is loaded. The sync group also needs
    ''' a Standard_Set import type and a selected switch. Until the tree loads, all groups are
    ''' disabled.
    ''' </summary>
    Private Sub UpdateRibbonState()

        If m_treePhoneImport?.IsDataInitialized = True Then
            Dim projDto As BulkImportProject.DTOBasic = GetImportProjectDTO()
            Dim allowSync As Boolean = ImportTypeAllowsSync()
            Dim hasSync As Boolean = GetSwitchGuid() <> Guid.Empty
            RibbonSetImportGroupEnabledState(True)
            RibbonSetSyncEnabledState(allowSync AndAlso hasSync)
            RibbonSetImportFromReportEnabledState(allowSync AndAlso hasSync)
        Else
            RibbonSetImportGroupEnabledState(False)
            RibbonSetSyncEnabledState(False)
            RibbonSetImportFromReportEnabledState(False)
        End If
    End Sub

    Private Sub RibbonSetSyncEnabledState(isAllowed As Boolean)
        Me.ParentEditForm.EnableRibbonActionsByGroup("Switch Sync", isAllowed)
    End Sub

    Private Sub RibbonSetImportFromReportEnabledState(isAllowed As Boolean)
    End Sub

    Private Sub RibbonSetImportGroupEnabledState(isAllowed As Boolean)
        Me.ParentEditForm.EnableRibbonActionsByGroup("Import Data", isAllowed)
    End Sub

#End Region


#Region "Events"

    ''' <summary>
    ''' Any cell edit in the main project grid checks again whether a reload is needed. A reload
    ''' triggered here also reloads the settings, which receive the project DTO.
    ''' </summary>
    Private Sub amcMain_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcMain.GridAfterCellUpdate
        If Me.NeedToReloadPhoneImport() Then
            Me.LoadImportedPhonesAsync(True)
        End If
    End Sub

    ''' <summary>
    ''' Clears the in-load flag first. If a reload was queued, it starts that load, without
    ''' settings, and skips the finishing steps for the stale data. Otherwise it makes Import_Status
    ''' activate-only, updates the ribbon, applies facility column visibility, and binds search to
    ''' the new tree, which re-enables the search disabled at load start.
    ''' </summary>
    Private Sub m_treePhoneImport_AfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treePhoneImport.AfterDataLoaded
        Try
            m_inPhoneLoad = False
            If m_needPhoneReload Then
                m_needPhoneReload = False
                LoadImportedPhonesAsync(False)
            Else
                cntImportPhone.grdPickList.uGrid.Rows.Band.Columns("Import_Status").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                UpdateRibbonState()
                TryApplyFacilitiesPreference()
                cntImportPhone.GridSearchControl1.InitControl(m_treePhoneImport, False)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the record created from the clicked row. The GUID is read by the field name from the
    ''' BulkImportCiscoPhone schema for every import type. Rows without a created record (empty
    ''' GUID) do nothing. The project's import type picks the form, and unlisted types show a
    ''' message.
    ''' </summary>
    Private Sub m_treePhoneImport_DoubleClickRow(sender As Object, e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treePhoneImport.DoubleClickRow
        Dim rowMgr As UniqueRowManager = m_treePhoneImport.ActiveRowManager
        If rowMgr Is Nothing Then Return
        If rowMgr.RelatedDataRow Is Nothing Then Return
        Dim schema As BulkImportCiscoPhone.SchemaName = New BulkImportCiscoPhone.SchemaName()


        Dim importedSetGUID As Guid = GuidHelper.ObjectToGuid(rowMgr(schema.FnImportedRecordGUID))
        If importedSetGUID = Guid.Empty Then Return

        Dim projDto As BulkImportProject.DTOBasic = GetImportProjectDTO()
        Select Case projDto.ImportType
            Case BulkImportProject.ImportType.Standard_Set
                Dim frmStandardSet As New FrmStandardSetMain(Nothing, 0, Nothing)
                frmStandardSet.ShowForm(importedSetGUID)

            Case BulkImportProject.ImportType.Cell_Phone
                Dim frmCellPhone As New FrmCellPhoneMain(Nothing, 0, Nothing)
                frmCellPhone.ShowForm(importedSetGUID)

            Case BulkImportProject.ImportType.Hardware
                Dim frmHardware As New FrmHardwareMain(Nothing, 0, Nothing)
                frmHardware.ShowForm(importedSetGUID)

            Case BulkImportProject.ImportType.Order_or_Trouble
                Dim frmWorkOrder As New FrmParent_WorkOrderMain(Nothing, False, Nothing)
                frmWorkOrder.ShowForm(importedSetGUID)

            Case BulkImportProject.ImportType.Circuit
                Dim frmCircuit As New Frm_SettingsCircuitMain(Nothing, 0, Nothing)
                frmCircuit.ShowForm(importedSetGUID)

            Case BulkImportProject.ImportType.Standard_Directory
                Dim frmDir As New FrmStandardDirectoryMain(Nothing, 0, Nothing)
                frmDir.ShowForm(importedSetGUID)

            Case Else
                DisplayMessage.Show("Unknown import type:  There is no import record type associated with the current import type.")
        End Select
    End Sub


    ''' <summary>
    ''' Adds the base objects, then both grids, then each settings editor that is an
    ''' AddModifyDisplayControl, captioned with the editor's caption.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeImportFile, "Import Files"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treePhoneImport, "Import Data"))


        For Each editor As MultiModelEditControl.ModelControl In cntImportSpecificSettings.EditorList
            Dim amc As AddModifyDisplayControl = TryCast(editor.EditControl, AddModifyDisplayControl)
            If amc Is Nothing Then Continue For
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(amc, editor.Caption))
        Next

    End Sub

    ''' <summary>
    ''' Called when the import grid finishes loading and when the connectivity option cell changes.
    ''' It returns early unless both the facility settings and the loaded tree are present. An empty
    ''' or non-byte option leaves the columns unchanged. Each field-to-visible pair updates both
    ''' visibility properties on the tree's table, then InitializeDisplayProperties applies them to
    ''' the grid. Errors are shown, not rethrown.
    ''' </summary>
    Private Sub TryApplyFacilitiesPreference()
        Try
            If m_amcFacilitySettings Is Nothing Then Return
            If m_treePhoneImport Is Nothing Then Return
            If Not m_treePhoneImport.IsDataInitialized Then Return

            Dim facilityPref As New BulkImportProjectFacilitiesSettings.SchemaName()
            Dim dr As DataRow = m_amcFacilitySettings.PrimaryDataRow
            Dim opt As Byte? = Unique.Utilities.ConvHelper.TryByte(dr(facilityPref.FnConnectivityImportOption))
            If Not opt.HasValue Then Exit Sub

            Dim option_ As BulkImportProjectFacilitiesSettings.ConnectivityImportOption
            option_ = CType(opt.Value, BulkImportProjectFacilitiesSettings.ConnectivityImportOption)

            Dim schema As New Unique.CAIRS.Common.Schema.BulkImportBase_CrossConnect()
            Dim lstFields As Dictionary(Of String, Boolean) = schema.GetFieldsByVisibility(option_)

            Dim dt As DataTable = m_treePhoneImport.PrimaryBand.PrimaryDataTable
            For Each kvp As KeyValuePair(Of String, Boolean) In lstFields
                Dim dc As DataColumn = dt.Columns(kvp.Key)
                Unique.CAIRS.Common.Display.Properties.VisibleToUser(dc) = kvp.Value
                Unique.CAIRS.Common.Display.Properties.ColumnVisible(dc, True) = kvp.Value
            Next

            m_treePhoneImport.PrimaryBand.InitializeDisplayProperties()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Assigned in AfterInitImportSpecificSettings from the editors matched by table name.
    ''' WithEvents routes their cell updates to the handlers below.
    ''' </summary>
    Private WithEvents m_amcStandardSetDefault As AddModifyDisplayControl
    Private WithEvents m_amcFacilitySettings As AddModifyDisplayControl
    ''' <summary>
    ''' Returns early, leaving the facility reference Nothing, if the master model is missing, has
    ''' an exception or has no sub-model list. It finds the facility and set-default sub-models by
    ''' table name, takes their editors, and snapshots the set-default for reload checks. New editor
    ''' records with a BulkImportProjectGUID column get this project's GUID. The ribbon then
    ''' updates, since the switch may now be known.
    ''' </summary>
    Private Sub AfterInitImportSpecificSettings()
        Me.m_amcFacilitySettings = Nothing

        Dim mstrMOdel As ModelState = Me.cntImportSpecificSettings.MasterModel
        If mstrMOdel Is Nothing Then Return
        If mstrMOdel.Exception IsNot Nothing Then Return
        If Not mstrMOdel.HasModelList Then Return

        Dim schema As New BulkImportProjectFacilitiesSettings.SchemaName()
        Dim facilitiesSettingsModel As ModelState = Unique.Framework.ModelStateUtil.GetSubModelByTable(mstrMOdel, schema.TableOrViewName, False)
        If facilitiesSettingsModel IsNot Nothing Then
            Me.m_amcFacilitySettings = TryCast(Me.cntImportSpecificSettings.TryGetEditorByModel(facilitiesSettingsModel), AddModifyDisplayControl)
        End If

        Dim setDefaultSchema As New BulkImportProjectStandardSetDefault.SchemaName()
        Dim setDefaultsModel As ModelState = Unique.Framework.ModelStateUtil.GetSubModelByTable(mstrMOdel, setDefaultSchema.TableOrViewName, False)
        If setDefaultsModel IsNot Nothing Then
            Me.m_amcStandardSetDefault = TryCast(Me.cntImportSpecificSettings.TryGetEditorByModel(setDefaultsModel), AddModifyDisplayControl)
            Me.m_lastLoadedSetDefault = GetImportSetDefaultDTO()
        End If

        For Each editor As MultiModelEditControl.ModelControl In Me.cntImportSpecificSettings.EditorList
            Dim amc As AddModifyDisplayControl = TryCast(editor.EditControl, AddModifyDisplayControl)
            If amc?.IsNewRecord = True Then
                If amc.DisplayTable.Columns.Contains(schema.FnBulkImportProjectGUID) Then
                    amc.CurrentFieldValue(schema.FnBulkImportProjectGUID(), True, False, False) = Me.GuidFieldValue
                End If
            End If
        Next

        UpdateRibbonState()


    End Sub

    ''' <summary>
    ''' Runs when the settings editor finishes each load, including reloads started by
    ''' LoadImportedPhonesAsync.
    ''' </summary>
    Private Sub cntImportSpecificSettings_AfterDataLoaded(sender As Object, e As Unique.Utilities.ModelEventArgs) Handles cntImportSpecificSettings.AfterDataLoaded
        AfterInitImportSpecificSettings()
    End Sub

    ''' <summary>
    ''' Only a change to the connectivity option column reapplies column visibility.
    ''' </summary>
    Private Sub m_amcFacilitySettings_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_amcFacilitySettings.GridAfterCellUpdate
        If e.Cell.Column.Key = Unique.CAIRS.Common.Schema.BulkImportProjectFacilitiesSettings.Fields.ConnectivityImportOption.ToString Then
            TryApplyFacilitiesPreference()
        End If
    End Sub

    ''' <summary>
    ''' A set-default edit, such as picking a switch, reloads the import-record grid but not the
    ''' settings editor the edit came from.
    ''' </summary>
    Private Sub m_amcStandardSetDefault_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_amcStandardSetDefault.GridAfterCellUpdate
        If Me.NeedToReloadPhoneImport Then
            Me.LoadImportedPhonesAsync(False)
        End If
    End Sub


#End Region

End Class
