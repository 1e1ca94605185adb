' Drives a detail form for one preventive maintenance job, combining the main record with its
' order template, schedule, email, process-log, created-record and component panels. After the
' base class loads the main record, LoadDetails_AfterLoad starts an asynchronous load for each
' panel keyed by the record's GUID, and completion callbacks fill the panels later. Saving runs
' the other way: the base save happens first, then SaveDetails_AfterSave writes order template,
' schedule and email in that order and reloads the components. HasChanges treats any of these
' sub-panels as unsaved edits, so the base form's change tracking covers them too.
Imports Unique.Utilities

Public Class FrmPreventiveMaintenanceJobDetail


    Public Sub New()
        ' The action object passed to the base constructor determines which record type this form
        ' loads and saves.
        MyBase.New(New Unique.CAIRS.Common.Actions.PreventiveMaintenanceJob(), Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        amcDetails = amcMain

        ' This must follow InitializeComponent, because the dictionary stores the designer-created
        ' component controls, which are Nothing until that call runs.
        LoadAmcDictionary()

        FormLayoutVersion = 3
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub


    ''' <summary>
    ''' Each Load call only starts its work or queues a callback, so panels may still be empty when
    ''' the base result is returned. All loaders use the same GUID, so every panel describes the
    ''' same job.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As System.Guid) As Boolean
        LoadOrderTemplateAsync(detailRecordGuid)
        LoadScheduleAsync(detailRecordGuid)
        LoadEmailAsync(detailRecordGuid)
        LoadProcessLogAsync(detailRecordGuid)
        LoadRecordLogAsync(detailRecordGuid)
        LoadComponents(detailRecordGuid)
        LoadNotes()
        InitComponentListView()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Checks sub-panels in a fixed order and stops at the first one with edits. Only when none
    ''' report changes does it fall back to the base form's own tracking.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If HasOrderTemplateChanges() Then
                Return True
            ElseIf HasScheduleChanges() Then
                Return True
            ElseIf HasEmailChanges() Then
                Return True
            Else
                Return MyBase.HasChanges
            End If
        End Get
    End Property


    ''' <summary>
    ''' When set by a caller, ReloadComponents does nothing, so the component reload after a save is
    ''' skipped.
    ''' </summary>
    Public Property SkipReloadComponents As Boolean

    ''' <summary>
    ''' Runs after the base record is saved, so a new job already has its GUID for the child rows.
    ''' The first child save that returns False stops the rest and fails the whole save; for
    ''' example, a failed schedule save leaves email unsaved.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not SaveOrderTemplate() Then Return False
        If Not SaveSchedule() Then Return False
        If Not SaveEmail() Then Return False

        ' The job now exists in storage, so the note manager is told it is no longer working on a
        ' new record.
        NoteHelper.IsNewRecord = False
        ReloadComponents()

        Return MyBase.SaveDetails_AfterSave
    End Function

#Region " OrderTemplate "

    ''' <summary>
    ''' Requests the template list for this job asynchronously; the result arrives in
    ''' LoadOrderTemplateAsyncCompleted.
    ''' </summary>
    Private Sub LoadOrderTemplateAsync(detailRecordGuid As Guid)
        Dim modelLoad As New ModelState("PreventiveMaintenanceJobOrderTemplate.LIST")

        'Set the order template model load
        modelLoad.HashTable("GUID") = detailRecordGuid

        'Setup a transfer control object
        WinController.TransferControlAsync(modelLoad, AddressOf LoadOrderTemplateAsyncCompleted)
    End Sub
    ''' <summary>
    ''' Callback for the template load. It may arrive after the user has closed the form, so a
    ''' disposed form ignores it.
    ''' </summary>
    Private Sub LoadOrderTemplateAsyncCompleted(sender As Object, modelLoad As ModelState)
        If Me.IsDisposed Then
            Return
        End If

        amcOrderTemplate.Initialize(modelLoad, 0, Nothing)
        ' Writes the job GUID into the template's link field so that an inserted template belongs
        ' to this job.
        amcOrderTemplate.CurrentFieldValue("PreventiveMaintenanceJobMainGUID", False, True, False) = GuidFieldValue
    End Sub

    ''' <summary>
    ''' Returns False while the template has not loaded yet or when its load failed. In both cases
    ''' SaveOrderTemplate treats the template as unchanged and saves nothing.
    ''' </summary>
    Private Function HasOrderTemplateChanges() As Boolean
        If amcOrderTemplate.ModelState Is Nothing Then Return False
        If amcOrderTemplate.ModelState.Exception IsNot Nothing Then Return False

        Return amcOrderTemplate.HasChanges
    End Function

    ''' <summary>
    ''' Picks the INSERT or UPDATE action from the control's new-record state; with no changes it
    ''' reports success without saving.
    ''' </summary>
    Private Function SaveOrderTemplate() As Boolean
        If Not HasOrderTemplateChanges() Then Return True

        If amcOrderTemplate.IsNewRecord Then
            Return amcOrderTemplate.Save("PreventiveMaintenanceJobOrderTemplate.INSERT", True, True)
        Else
            Return amcOrderTemplate.Save("PreventiveMaintenanceJobOrderTemplate.UPDATE", True, True)
        End If
    End Function
#End Region

#Region " Schedule "

    ''' <summary>
    ''' Declared WithEvents, so the Handles clauses below attach to whatever controller is currently
    ''' assigned here.
    ''' </summary>
    Private WithEvents m_treeSchedule As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Each load builds a fresh controller over the schedule grid, after handing the old one to
    ''' ObjectHelper.DisposeExistingObject. Reassigning the WithEvents field moves the AfterRowAdded
    ''' and DoubleClickRow handlers to the new instance.
    ''' </summary>
    Private Sub LoadScheduleAsync(detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeSchedule)
        m_treeSchedule = Nothing
        m_treeSchedule = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdSchedule.UltraGrid, _
                          New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.PreventiveMaintenanceJobSchedule, Nothing) _
                          )
        m_treeSchedule.LoadDataAsync(detailRecordGuid)

    End Sub

    ''' <summary>
    ''' Until the asynchronous load completes, the schedule counts as unchanged, which also makes
    ''' SaveSchedule skip it.
    ''' </summary>
    Private Function HasScheduleChanges() As Boolean
        If Not m_treeSchedule.IsDataInitialized Then Return False

        Return m_treeSchedule.HasChanges
    End Function

    Private Function SaveSchedule() As Boolean
        If Not HasScheduleChanges() Then Return True

        Return m_treeSchedule.SaveData()
    End Function

    ''' <summary>
    ''' Fills defaults into a row the user adds in the grid: today's start date, no weekday or
    ''' month, a skip count of 0 and the owning job's GUID.
    ''' </summary>
    Private Sub m_treeSchedule_AfterRowAdded(sender As Object, that As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeSchedule.AfterRowAdded
        Dim sch As New Unique.DTO.Table.PreventiveMaintenanceJobSchedule.SchemaName()

        'Set default values for the new row
        that.rowManagerForNewRow.UpdateFieldIfFound(sch.FnInitialStartDate(False), DateTime.Now)
        that.rowManagerForNewRow.UpdateFieldIfFound(sch.FnScheduledDayofWeek(False), Unique.Framework.Scheduling.Model.DayOfWeekToRun.None)
        that.rowManagerForNewRow.UpdateFieldIfFound(sch.FnScheduledMonth(False), Unique.Framework.Scheduling.Model.MonthToRun.None)
        that.rowManagerForNewRow.UpdateFieldIfFound(sch.FnPreventiveMaintenanceJobMainGUID(False), GuidFieldValue())
        that.rowManagerForNewRow.UpdateFieldIfFound(sch.FnRecurrenceSkipCount(False), 0)
    End Sub

    ''' <summary>
    ''' Double-clicking a schedule row opens the schedule editor for that row only.
    ''' </summary>
    Private Sub m_treeSchedule_DoubleClickRow(sender As Object, that As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeSchedule.DoubleClickRow
        'Update the existing rule
        UpdateExistingScheduleItem(that.RowManager)
    End Sub

    ''' <summary>
    ''' Converts one grid row to a standard schedule model, shows it in the schedule dialog, and
    ''' swaps the returned rows in for that row. Any exception, including the one from
    ''' VerifyScheduleInitialized, is shown in an error form rather than passed on.
    ''' </summary>
    Private Sub UpdateExistingScheduleItem(uniqueRowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager)
        Try
            VerifyScheduleInitialized()

            'Load the translation
            Dim helper As New Unique.Framework.PreventiveMaintenanceJob.Model.ScheduleTranslation

            'Get the a standard model from the grid
            Dim sch As Unique.Framework.Scheduling.Model.ScheduleModel = helper.TranslateToStandard(uniqueRowManager.RelatedDataRow)

            'Initialize the window
            Dim frmSch As New Unique.CAIRS.WPF.Element.Schedule.FrmSchedule
            ' Places the dialog relative to the main application form before it is shown.
            Main.PositionToMainForm(frmSch)

            'Show the window
            sch = frmSch.ShowExistingSchedule(sch)

            AfterUpdateSchedule(sch, uniqueRowManager, helper)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub


    ''' <summary>
    ''' A Nothing schedule from the dialog leaves the grid untouched. Otherwise old rows go first
    ''' and new rows second, so the dialog's result replaces the old rows instead of being mixed
    ''' with them.
    ''' </summary>
    Private Sub AfterUpdateSchedule(schedule As Unique.Framework.Scheduling.Model.ScheduleModel, sourceRowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager, helper As Unique.Framework.PreventiveMaintenanceJob.Model.ScheduleTranslation)
        If schedule Is Nothing Then Return
        'row manager == nothing means we should delete all rows
        'rowmanager  <> nothing, so we should delete only rowmanagers equals given manager

        ' First, delete the old rows
        AfterUpdateSchedule_DeleteOldRows(sourceRowManager)

        ' Then add the new rows
        AfterUpdateSchedule_AddNewRows(schedule, helper)
    End Sub
    ''' <summary>
    ''' Walks the grid from the last row to the first so that deleting a row does not shift the
    ''' indexes still to be visited; with 3 rows, i runs 2, 1, 0.
    ''' </summary>
    Private Sub AfterUpdateSchedule_DeleteOldRows(sourceRowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager)
        'Delete all the existing child rows on this row
        For i As Integer = grdSchedule.UltraGrid.Rows.Count - 1 To 0 Step -1
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = grdSchedule.UltraGrid.Rows(i)

            ' Rows already marked deleted are skipped so they are not deleted a second time.
            If row.IsDeleted Then Continue For

            Dim currentRowMnagager As ControlUtilities.GridTreeController.UniqueRowManager = m_treeSchedule.RowManagerForGridRow(row)

            ' With a source row manager given, only its own row is deleted. With Nothing, every
            ' remaining row is deleted, which is how UpdateExistingSchedule replaces the whole
            ' schedule.
            If sourceRowManager IsNot Nothing Then
                'Check if we need to delete only schedules related to given rowmanager
                If sourceRowManager IsNot currentRowMnagager Then Continue For
            End If

            ' The False argument asks the grid to delete without showing a confirmation prompt.
            If row.Delete(False) Then
                'If there was a pending add row, it is no longer pending and must be removed
                If currentRowMnagager Is Nothing Then Continue For

                ' If the deleted row was the band's pending add row, that reference is cleared so
                ' the band does not keep pointing at a deleted row.
                If currentRowMnagager Is currentRowMnagager.RelatedBand.PendingAddRow Then
                    currentRowMnagager.RelatedBand.PendingAddRow = Nothing
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' The translation can expand one schedule model into several table rows. Each DTO becomes its
    ''' own new grid row, filled field by field and then finalized.
    ''' </summary>
    Private Sub AfterUpdateSchedule_AddNewRows(schedule As Unique.Framework.Scheduling.Model.ScheduleModel, helper As Unique.Framework.PreventiveMaintenanceJob.Model.ScheduleTranslation)
        Dim schSchedule As New Unique.DTO.Table.PreventiveMaintenanceJobSchedule.SchemaName

        'Convert to row manager
        For Each itemDTO As Unique.DTO.Table.PreventiveMaintenanceJobSchedule.DTOBasic In helper.TranslateToDTOList(schedule)
            Dim rowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager = m_treeSchedule.AddRow()
            TransferToRowManager(rowManager, itemDTO, schSchedule)
            rowManager.FinalizeAdd(True)
        Next
    End Sub

    ''' <summary>
    ''' Adds rows for a brand-new schedule without deleting any existing ones. Cancelling the
    ''' dialog, which returns Nothing, adds nothing.
    ''' </summary>
    Public Sub CreateSchedule()
        Try
            VerifyScheduleInitialized()

            'Load the translation
            Dim helper As New Unique.Framework.PreventiveMaintenanceJob.Model.ScheduleTranslation

            'Initialize the window
            Dim frmSch As New Unique.CAIRS.WPF.Element.Schedule.FrmSchedule
            Main.PositionToMainForm(frmSch)

            'Show the window
            Dim sch As Unique.Framework.Scheduling.Model.ScheduleModel = frmSch.ShowNewSchedule()
            If sch Is Nothing Then Return

            AfterUpdateSchedule_AddNewRows(sch, helper)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Translates the whole schedule table, not a single row, into one model. Passing Nothing as
    ''' the row manager afterwards makes the dialog's result replace every existing schedule row.
    ''' </summary>
    Public Sub UpdateExistingSchedule()
        Try
            VerifyScheduleInitialized()

            'Load the translation
            Dim helper As New Unique.Framework.PreventiveMaintenanceJob.Model.ScheduleTranslation

            'Get the a standard model from the grid
            Dim sch As Unique.Framework.Scheduling.Model.ScheduleModel = helper.TranslateToStandard(m_treeSchedule.PrimaryDataSet.Tables(0))

            'Initialize the window
            Dim frmSch As New Unique.CAIRS.WPF.Element.Schedule.FrmSchedule
            Main.PositionToMainForm(frmSch)

            'Show the window
            sch = frmSch.ShowExistingSchedule(sch)

            AfterUpdateSchedule(sch, Nothing, helper)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Copies the eight schedule timing fields from the DTO into the new row's DataRow. The shared
    ''' schema object supplies the column names used both for reading the DTO and for writing the
    ''' row.
    ''' </summary>
    Private Sub TransferToRowManager(rowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager, itemDTO As Unique.DTO.Table.PreventiveMaintenanceJobSchedule.DTOBasic, schSchedule As Unique.DTO.Table.PreventiveMaintenanceJobSchedule.SchemaName)

        Dim helper As New Unique.CoreBase.DTO.ValueHelper(Of Unique.DTO.Table.PreventiveMaintenanceJobSchedule.DTOBasic)

        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnInitialStartDate(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnEndByDate(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnRecurrenceSkipCount(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledDayofMonth(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledDayofWeek(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledMonth(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledStartTime(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledWeekofMonth(False))
    End Sub

    ''' <summary>
    ''' Reads the DTO property named like the column and stores it in the DataRow.
    ''' </summary>
    Private Sub SetRowValue(helper As Unique.CoreBase.DTO.ValueHelper(Of Unique.DTO.Table.PreventiveMaintenanceJobSchedule.DTOBasic), rowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager, itemDTO As Unique.DTO.Table.PreventiveMaintenanceJobSchedule.DTOBasic, fieldName As String)
        Dim val As Object = helper.GetValue(itemDTO, fieldName)
        ' A DataRow cannot hold Nothing, so a missing value such as an empty end-by date is stored
        ' as DBNull.Value.
        If val Is Nothing Then val = DBNull.Value
        rowManager.RelatedDataRow.Item(fieldName) = val
    End Sub

    ''' <summary>
    ''' Prevents opening the schedule editor before the grid data exists. The thrown exception is
    ''' caught and displayed by the calling method.
    ''' </summary>
    Private Sub VerifyScheduleInitialized()
        If Not m_treeSchedule.IsDataInitialized Then Throw New UniqueException("The schedule has not been loaded.  Unable to update.")
    End Sub

#End Region

#Region " Email "

    ''' <summary>
    ''' WithEvents so that m_treeEmail_AfterRowAdded follows each newly assigned controller.
    ''' </summary>
    Private WithEvents m_treeEmail As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Rebuilt on every load in the same way as the schedule controller, but bound to the email
    ''' grid and email actions.
    ''' </summary>
    Private Sub LoadEmailAsync(detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeEmail)
        m_treeEmail = Nothing
        m_treeEmail = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdEmail.UltraGrid, _
                          New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.PreventiveMaintenanceJobEmail, Nothing) _
                          )
        m_treeEmail.LoadDataAsync(detailRecordGuid)
    End Sub

    ''' <summary>
    ''' Returns False until the email data has loaded, so SaveEmail skips an unloaded grid.
    ''' </summary>
    Private Function HasEmailChanges() As Boolean
        If Not m_treeEmail.IsDataInitialized Then Return False

        Return m_treeEmail.HasChanges
    End Function

    Private Function SaveEmail() As Boolean
        If Not HasEmailChanges() Then Return True

        Return m_treeEmail.SaveData()
    End Function

    ''' <summary>
    ''' The only default a new email row receives is the owning job's GUID.
    ''' </summary>
    Private Sub m_treeEmail_AfterRowAdded(sender As Object, that As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeEmail.AfterRowAdded
        Dim sch As New Unique.DTO.Table.PreventiveMaintenanceJobEmail.SchemaName

        'Set default values for the new row
        that.rowManagerForNewRow.UpdateFieldIfFound(sch.FnPreventiveMaintenanceJobMainGUID(False), GuidFieldValue())
    End Sub

#End Region

#Region " Process Log "

    ''' <summary>
    ''' Not WithEvents, since no handlers are attached to the process log.
    ''' </summary>
    Private m_treeProcessLog As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadProcessLogAsync(detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeProcessLog)
        m_treeProcessLog = Nothing
        ' Built from a bare list action key with every other action left as Nothing, which makes
        ' this grid display-only.
        m_treeProcessLog = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdProcessLog.UltraGrid, _
                          New ControlUtilities.Generic.UniqueActionSet("PreventiveMaintenanceJobProcess.LIST", Nothing, Nothing, Nothing, Nothing, Nothing) _
                          )
        m_treeProcessLog.LoadDataAsync(detailRecordGuid)
    End Sub

#End Region

#Region " Record Log "

    ''' <summary>
    ''' WithEvents so that double-clicks on created-record rows reach
    ''' m_treeRecordLog_DoubleClickRow.
    ''' </summary>
    Private WithEvents m_treeRecordLog As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadRecordLogAsync(detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeRecordLog)
        m_treeRecordLog = Nothing
        ' Like the process log, this grid uses only a list action, here the one for records the
        ' job created.
        m_treeRecordLog = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdCreatedRecords.UltraGrid, _
                          New ControlUtilities.Generic.UniqueActionSet("PreventiveMaintenanceJobProcess.LIST.RelatedRecords", Nothing, Nothing, Nothing, Nothing, Nothing) _
                          )
        m_treeRecordLog.LoadDataAsync(detailRecordGuid)
    End Sub

    ''' <summary>
    ''' Copies the clicked DataRow into a typed record-log DTO so OpenRecord can read its type and
    ''' created-record GUID.
    ''' </summary>
    Private Sub m_treeRecordLog_DoubleClickRow(sender As Object, that As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeRecordLog.DoubleClickRow
        Dim transferHelper As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.PreventiveMaintenanceJobProcessRecordLog.DTOBasic)
        Dim recordLog As Unique.DTO.Table.PreventiveMaintenanceJobProcessRecordLog.DTOBasic = transferHelper.TransferFromDataRow(that.RowManager.RelatedDataRow)

        OpenRecord(recordLog)
    End Sub

    ''' <summary>
    ''' Both supported record types open the same work order form; the second constructor argument
    ''' is False for a work order and True for a trouble ticket. Any other type only shows a
    ''' message.
    ''' </summary>
    Private Sub OpenRecord(recordLog As Unique.DTO.Table.PreventiveMaintenanceJobProcessRecordLog.DTOBasic)
        Dim vh As New Unique.CoreBase.DTO.ValueHelper(Of Unique.DTO.Table.PreventiveMaintenanceJobProcessRecordLog.DTOBasic)
        Dim recordName As Object = vh.TryGetValue(recordLog, "Created_Record_Name_or_Number")

        Select Case recordLog.RecordType
            Case Unique.DTO.Table.PreventiveMaintenanceJobProcessRecordLog.RecordType.Work_Order
                Dim frm As New FrmParent_WorkOrderMain(Nothing, False, Nothing)
                frm.ShowForm(recordLog.CreatedRecordGUID)
            Case Unique.DTO.Table.PreventiveMaintenanceJobProcessRecordLog.RecordType.Trouble_Ticket
                Dim frm As New FrmParent_WorkOrderMain(Nothing, True, Nothing)
                frm.ShowForm(recordLog.CreatedRecordGUID)
            Case Else
                DisplayMessage.Show("This type of record cannot be opened.")
        End Select
    End Sub

#End Region

#Region " Components "

    ''' <summary>
    ''' Reloads all component panels for the current job unless a caller has set
    ''' SkipReloadComponents.
    ''' </summary>
    Public Sub ReloadComponents()
        If SkipReloadComponents Then Return

        LoadComponents(GuidFieldValue)
    End Sub

    ''' <summary>
    ''' Sends every component request in one asynchronous call, and LoadComponentsComplete then
    ''' fills the panels.
    ''' </summary>
    Private Sub LoadComponents(detailRecordGuid As Guid)
        Dim modelLoad As ModelState = LoadModel(detailRecordGuid)

        WinController.TransferControlAsync(modelLoad, AddressOf LoadComponentsComplete)
    End Sub

    ''' <summary>
    ''' Creates one parent model that holds a child model for each dictionary key; with the 13 keys
    ''' in LoadAmcDictionary, that is 13 child requests.
    ''' </summary>
    Private Function LoadModel(detailRecordGuid As Guid) As ModelState
        Dim model As New ModelState("Maintenance.PerformMultipleActions")

        For Each item As KeyValuePair(Of String, AddModifyDisplayControl) In m_amcDict
            model.ModelList.Add(LoadComponents_AddModel(detailRecordGuid, item.Key))
        Next

        Return model
    End Function

    ''' <summary>
    ''' Each child request carries its own action key plus the job GUID under "GUID".
    ''' </summary>
    Private Function LoadComponents_AddModel(detailRecordGuid As Guid, actionkey As String) As ModelState
        Dim model As New ModelState(actionkey)
        model.HashTable("GUID") = detailRecordGuid

        Return model
    End Function

    ''' <summary>
    ''' Maps each component list action key to the panel that shows its result. The keys sent in
    ''' LoadModel come from here, and LoadComponentsComplete uses them again to route each result.
    ''' </summary>
    Private m_amcDict As New Generic.Dictionary(Of String, AddModifyDisplayControl)
    ''' <summary>
    ''' Dictionary.Add throws on a duplicate key, so this must run only once, which the constructor
    ''' ensures.
    ''' </summary>
    Private Sub LoadAmcDictionary()
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.AccountsView", amcAccount)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.AS5300PhonesView", amcAS5300Set)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.AuthCodesView", amcAuthCode)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.CellPhonesView", amcCellPhone)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.CircuitsView", amcCircuit)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.CiscoPhonesView", amcCiscoSet)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.GeneralTasksView", amcGeneralTask)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.LandRadiosView", amcLandRadio)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.SetDevicesView", amcSetDevice)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.SubscribersView", amcSubscriber)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.HardwareView", amcHardware)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.StandardSetDeviceView", amcStandardSetDevice)
        m_amcDict.Add("PreventiveMaintenanceJobComponent.LIST.BulkImportProjectView", amcBulkImportProject)
    End Sub
    ''' <summary>
    ''' Every returned child model is matched to its panel by ActionKey. A key missing from the
    ''' dictionary would throw KeyNotFoundException.
    ''' </summary>
    Private Sub LoadComponentsComplete(sender As Object, e As ModelState)
        If Me.IsDisposed Then Return

        For Each item As ModelState In e.ModelList
            LoadComponentAmc(item, m_amcDict(item.ActionKey))
        Next
    End Sub
    ''' <summary>
    ''' Shows or hides the tab that holds the panel according to whether the component has any rows,
    ''' and initializes the panel only when it is shown.
    ''' </summary>
    Private Sub LoadComponentAmc(item As ModelState, amc As AddModifyDisplayControl)
        Dim loParent As Control = amc.Parent

        Dim lo_showComponent As Boolean = ShouldShowComponent(DirectCast(item.HashTable("DataSet"), DataSet))

        ' Walks up the parent chain to the nearest tab page and sets that page's tab visibility.
        ' When no tab page exists in the chain, the loop ends once loParent becomes Nothing and no
        ' tab changes.
        Do While loParent IsNot Nothing
            Dim lo_newParent As Infragistics.Win.UltraWinTabControl.UltraTabPageControl = TryCast(loParent, Infragistics.Win.UltraWinTabControl.UltraTabPageControl)
            If lo_newParent IsNot Nothing Then
                lo_newParent.Tab.Visible = lo_showComponent
                Exit Do
            Else
                loParent = loParent.Parent
            End If
        Loop

        If lo_showComponent = False Then
            Exit Sub
        End If

        amc.Initialize(item, 0, Nothing)
    End Sub

    ''' <summary>
    ''' The result's "DataSet" entry must hold a DataSet with at least one table; zero rows in the
    ''' first table means the component is hidden.
    ''' </summary>
    Private Function ShouldShowComponent(ds As DataSet) As Boolean
        Return ds.Tables(0).Rows.Count > 0
    End Function

#Region " Component List View "

    ''' <summary>
    ''' Every call builds a new Boolean setting manager, created with False as its constructor
    ''' argument.
    ''' </summary>
    Private Function InitComponentListViewSettingsManager() As CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)
        Return New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
    End Function

    Private mc_useComponentListView As String = "UseComponentListView"
    ''' <summary>
    ''' Saves the checkbox state and switches the component panels listed below. Checked means list
    ''' view, so each panel gets SetCardView(False); unchecked gives card view.
    ''' </summary>
    Private Sub chkComponentListView_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkComponentListView.CheckedChanged
        Dim b As Boolean = chkComponentListView.Checked

        'Save the component view setting
        Dim settingManager As CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean) = InitComponentListViewSettingsManager()
        settingManager.SaveSetting(mc_useComponentListView, b)

        amcSetDevice.SetCardView(Not b)
        amcCellPhone.SetCardView(Not b)
        amcGeneralTask.SetCardView(Not b)
        amcAccount.SetCardView(Not b)
        amcAuthCode.SetCardView(Not b)
        amcCircuit.SetCardView(Not b)
        amcSubscriber.SetCardView(Not b)
        amcLandRadio.SetCardView(Not b)
        amcAS5300Set.SetCardView(Not b)
        amcCiscoSet.SetCardView(Not b)
    End Sub
    ''' <summary>
    ''' Applies the stored view choice on load. Setting Checked raises CheckedChanged, which saves
    ''' the value back and switches the panels, so the assignment is made only when the stored value
    ''' differs from the box.
    ''' </summary>
    Private Sub InitComponentListView()
        Dim settingManager As CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean) = InitComponentListViewSettingsManager()

        Dim value As Boolean = settingManager.LoadSetting(mc_useComponentListView)
        If value <> chkComponentListView.Checked Then
            chkComponentListView.Checked = settingManager.LoadSetting(mc_useComponentListView)
        End If
    End Sub

#End Region

#Region " Component - Open Record "
    ''' <summary>
    ''' Each of these handlers creates the matching edit form and lets OpenClickedComponent open the
    ''' clicked row's record in it.
    ''' </summary>
    Private Sub ClickSubComp(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcSubscriber.GridHeaderClick
        OpenClickedComponent(e, New FrmSubscriberMain(Nothing, 0L, Nothing))
    End Sub
    Private Sub ClickAccComp(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcAccount.GridHeaderClick
        OpenClickedComponent(e, New FrmBillingAccountMain(Nothing, 0L, Nothing))
    End Sub
    Private Sub ClickAS5300Comp(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcAS5300Set.GridHeaderClick
        OpenClickedComponent(e, New FrmAS5300Main(Nothing, 0L, Nothing))
    End Sub
    Private Sub ClickAuthComp(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcAuthCode.GridHeaderClick
        OpenClickedComponent(e, New FrmAuthCodeMain(Nothing, 0L, Nothing, False))
    End Sub
    Private Sub ClickCellComp(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcCellPhone.GridHeaderClick
        OpenClickedComponent(e, New FrmCellPhoneMain(Nothing, 0L, Nothing))
    End Sub
    Private Sub ClickCircuitComp(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcCircuit.GridHeaderClick
        OpenClickedComponent(e, New Frm_SettingsCircuitMain(Nothing, 0L, Nothing))
    End Sub
    Private Sub ClickCiscoComp(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcCiscoSet.GridHeaderClick
        OpenClickedComponent(e, New FrmCiscoPhoneMain(Nothing, 0L, Nothing))
    End Sub
    Private Sub ClickGenComp(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcGeneralTask.GridHeaderClick
        OpenClickedComponent(e, New frmGeneralTaskMain(Nothing, 0L, Nothing))
    End Sub
    Private Sub ClickLandRadioComp(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcLandRadio.GridHeaderClick
        OpenClickedComponent(e, New FrmLandRadioMain(Nothing, 0L, Nothing))
    End Sub
    ''' <summary>
    ''' Set devices open through the set management helper rather than an edit form. If the helper
    ''' cannot load the data it needs, nothing opens.
    ''' </summary>
    Private Sub ClickSetComp(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcSetDevice.GridHeaderClick
        Dim ValueGuid As Guid = DirectCast(e.Row.Cells("GUID").Value, Guid)
        Dim setHelper As New FrmSetManagementList.EditRecordHelper()
        If Not setHelper.LoadDataNeededForShow(ValueGuid, Me) Then Return
        setHelper.ShowSetRecordFromSettings(Nothing)
    End Sub

    ''' <summary>
    ''' The row's "GUID" cell must hold a Guid, because DirectCast will not convert other values
    ''' such as DBNull.
    ''' </summary>
    Private Sub OpenClickedComponent(e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs, form As FrmGenericEditMain)
        Dim ValueGuid As Guid = DirectCast(e.Row.Cells("GUID").Value, Guid)
        form.ShowForm(ValueGuid)
    End Sub

#End Region

#End Region

#Region " Note Manager "
    ''' <summary>
    ''' Created fresh by LoadNotes on each load; SaveDetails_AfterSave clears its new-record flag
    ''' after a successful save.
    ''' </summary>
    Private Property NoteHelper As CAIRS.UIHelper.Note.NoteManager
    Private Sub LoadNotes()
        ObjectHelper.DisposeExistingObject(NoteHelper)
        ' Relies on amcDetails, set in the constructor, for the table that notes are attached to.
        NoteHelper = New CAIRS.UIHelper.Note.NoteManager(NoteManagerControl1, amcDetails.TableName)

        ' Passes IsNewRecord so the note manager knows whether the job already exists when it
        ' starts loading notes asynchronously.
        NoteHelper.LoadNotesAsync(GuidFieldValue, IsNewRecord)
    End Sub
#End Region

End Class
