' Shows and edits one service manager configuration record, adding child grids and a read-only
' status grid around the base edit form. Each record load runs through LoadDetails_AfterLoad,
' which rebuilds the off-time schedule and pending runtime grid controllers, starts an
' asynchronous status request, and chooses an HTML description by the record's service action
' name. HasChanges and SaveDetails_AfterSave combine the two child grids with the base form, and
' the schedule grid counts only once its data has initialized. The run, cancel and monitor actions
' go through SingleServiceMonitor or model state requests. m_treeRunTime is created only in
' LoadDetails_AfterLoad, so a record must be loaded before HasChanges, saving or RunProcessLater
' is used.
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports CAIRS.ControlUtilities
Imports CAIRS.UICore
Imports Unique.CAIRS
Imports Unique.Utilities

Public Class FrmServiceManagerDetail
    Inherits FrmGenericEditDetails


    Public Sub New()
        ' The base form gets the configuration action set, and the main detail binding is taken
        ' over below.
        MyBase.New(New Common.Actions.ServiceManagerConfiguration, Nothing, False)

        InitializeComponent()
        ' This must follow InitializeComponent, because amcSubFormDerived is created by the
        ' designer code, and until then there is nothing to assign.
        Me.amcDetails = amcSubFormDerived
    End Sub
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below stay attached. Assigning a new controller
    ''' to the field moves the handlers to the new instance and drops them from the old one.
    ''' </summary>
    Private WithEvents m_treeRunTime As UniqueGridTreeController
    Private WithEvents m_treeSchedule As UniqueGridTreeController

    ''' <summary>
    ''' Runs after each base record load, so the controllers from any earlier record are disposed
    ''' and rebuilt here. If the base load fails, the method returns False and skips all of this.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As System.Guid) As Boolean
        If Not MyBase.LoadDetails_AfterLoad(detailRecordGuid) Then Return False

        ' The old schedule controller is dropped before deciding whether the pane shows at all. A
        ' hidden pane therefore leaves the field as Nothing, which HasSchedule relies on.
        ObjectHelper.DisposeExistingObject(Me.m_treeSchedule)
        Me.m_treeSchedule = Nothing
        ' Clears any error from the previous record's load; m_treeSchedule_LoadDataFailed fills it
        ' in again if this load fails.
        grdOffTimeSchedule.LoadException = Nothing
        ' True only when the detail display data has at least one row (see
        ' ShouldShowOffTimeSchedule).
        Dim showOffTimeSchedule As Boolean = Me.ShouldShowOffTimeSchedule()
        If Not showOffTimeSchedule Then
            Me.UltraDockManager1.ControlPanes(grdOffTimeSchedule).Close()
        Else
            Dim actionSet As New UniqueActionSet(New Common.Actions.ServiceManagerOffTime, Nothing)
            ObjectHelper.DisposeExistingObject(Me.m_treeSchedule)
            ' The schedule grid uses its own off-time action set and is loaded for the same record
            ' GUID as the details.
            Me.m_treeSchedule = New UniqueGridTreeController(grdOffTimeSchedule.UltraGrid, actionSet)
            Me.m_treeSchedule.LoadDataAsync(detailRecordGuid)
        End If


        ' Layout settings are set only on the first load, so the config key keeps the schedule
        ' visibility of that first load. For example, it becomes "FrmServiceManagerDetail-True"
        ' when the schedule pane was shown then, and "FrmServiceManagerDetail-False" when it was
        ' closed. Layouts for the two pane arrangements are therefore kept apart.
        If Me.FormLayoutUltraDockManager Is Nothing Then
            Me.FormLayoutVersion = 3
            Me.FormLayoutConfigKey = Me.GetType.Name + "-" + showOffTimeSchedule.ToString
            Me.FormLayoutUltraDockManager = Me.UltraDockManager1
        End If
        ' Status loads asynchronously. A call while one is still pending is requested again once it completes.
        Me.LoadStatusBegin()
        ' The runtime controller is always rebuilt, unlike the schedule one. Its data arrives
        ' asynchronously, and m_treeRunTime_AfterDataLoaded finishes the column setup.
        ObjectHelper.DisposeExistingObject(Me.m_treeRunTime)
        Me.m_treeRunTime = New UniqueGridTreeController(grdPendingRuntime.UltraGrid, New UniqueActionSet(New Common.Actions.ServiceManagerRuntime, Nothing))
        Me.m_treeRunTime.LoadDataAsync(detailRecordGuid)

        ' Picks the description shown in the web panel. A name that matches no case leaves the
        ' panel showing whatever was set before, while "Toll Ticket Control Numbers Creator"
        ' clears it explicitly.
        Select Case Me.ServiceActionName
            Case "Search Engine Reindexing"
                Dim x As XElement = <Div>
						Search Engine Reindexing process is used for automatically reindexing Solr. This is used in unusual circumstances where the search results are not in sync with Cairs data.
						<p></p>
                                        <b>Note</b>
                                        <ul>
                                            <li>In order for this process to work, manually copy the Solr settings from web.config to CES app.config</li>
                                            <li>When this process is enabled, Menus, Actions and Views will not be searchable through Solr.</li>
                                        </ul>
                                    </Div>
                ' The XML literal is turned into markup text by the XElement overload of
                ' ShowDescription.
                Me.ShowDescription(x)
            Case "411 Interface"
                Dim x As XElement = <Div><b>411 Interface </b><p></p>
                                        Exports directory information to a 3rd party 411 system
                                    </Div>
                Me.ShowDescription(x)
            Case "911 Interface"
                Dim x As XElement = <Div><b>911 Interface </b><p></p>
                                        Exports directory information to a 3rd party 911 system
                                    </Div>
                Me.ShowDescription(x)
            Case "Check UCE Status"
                Dim x As XElement = <Div><b>Check UCE Status </b><p></p>
                                        Verifies that the data is being received from each UCE program
                                    </Div>
                Me.ShowDescription(x)
            Case "Clean Up Users Not Logged in"
                Dim x As XElement = <Div><b>Clean Up Users Not Logged in </b><p></p>
                                         This process finds users within the System Admin --> Security --> Logged In Users list that have not been updated and removes the record from the list. 
                                    </Div>
                Me.ShowDescription(x)
            Case "Clear Old UCE Events"
                Dim x As XElement = <Div><b>Clear Old UCE Events </b><p></p>
                                        UCE send info to the cairs.net db, this clears out old events as new ones come in
                                    </Div>
                Me.ShowDescription(x)
            Case "Create Payment Distribution"
                Dim x As XElement = <Div><b>Create Payment Distribution </b><p></p>
                                         This should be removed as we have removed payment distribution from Accounting.
                                    </Div>
                Me.ShowDescription(x)
            Case "Data Sync"
                Dim x As XElement = <Div><b>Data Sync </b><p></p>
                                        Performs all switch syncs for most switch types.  Also updates the status of sync requests.
                                    </Div>
                Me.ShowDescription(x)
            Case "Delete old activity log records"
                Dim x As XElement = <Div><b>Delete old activity log records </b><p></p>
                                        Deletes any activity log records that are older than age specified to keep
                                    </Div>
                Me.ShowDescription(x)
            Case "Deliver Bills"
                Dim x As XElement = <Div><b>Deliver Bills </b><p></p>
                                        Creates the bill files specified for each account
                                    </Div>
                Me.ShowDescription(x)

            Case "Directory Transfer Manager"
                Dim x As XElement = <Div><b>Directory Transfer Manager </b><p></p>
                                         Creates new Phonebook records for any new numbers in use on a set device
                                    </Div>
                Me.ShowDescription(x)
            Case "EWSD Data Sync"
                Dim x As XElement = <Div><b>EWSD Data Sync </b><p></p>
                                         Performs any automatically scheduled EWSD Switch Data Syncs
                                    </Div>
                Me.ShowDescription(x)
            Case "Execute Billing"
                Dim x As XElement = <Div><b>Execute Billing </b><p></p>
                                         Generates the new bills for accounts
                                    </Div>
                Me.ShowDescription(x)

            Case "Find Overdue Accounts"
                Dim x As XElement = <Div><b>Find Overdue Accounts </b><p></p>
                                         Finds accounts in the database that are overdue
                                    </Div>
                Me.ShowDescription(x)
            Case "Fix BilledAssignment Extension Out of Sync with Call Record Extension"
                Dim x As XElement = <Div><b>Fix Billed Assignment Extension Out of Sync with Call Record Extension </b><p></p>
                                         This process looks at the child extensions and updates them to include the area code from the parent.
                                    </Div>
                Me.ShowDescription(x)
            Case "Reassign Accounts"
                Dim x As XElement = <Div><b>Reassign Accounts </b><p></p>
                                         When you create a Bulk Accounts Change, this process runs to reassign one or more accounts with a Subscriber, org, billing start date, etc.  
                                    </Div>
                Me.ShowDescription(x)
            Case "Remove Duplicate Account Management Records"
                Dim x As XElement = <Div><b>Remove Duplicate Account Management Records </b><p></p>
                                         Searches Accounts for Equipment and Service for duplicate entries on the same record
                                    </Div>
                Me.ShowDescription(x)
            Case "Reprice Calls"
                Dim x As XElement = <Div><b>Reprice Calls </b><p></p>
                                         Processes any Reprice Calls requests
                                    </Div>
                Me.ShowDescription(x)
            Case "Rollback Billing"
                Dim x As XElement = <Div><b>Roll Back Billing Process </b><p></p>
                                         This starts the billing rollback.
                                    </Div>
                Me.ShowDescription(x)
            Case "Schedule a Recurrence Pattern for the Data Sync"
                Dim x As XElement = <Div><b>Schedule a Recurrence Pattern for the Data Sync </b><p></p>
                                         This process runs data and switch syncs that are set on a recurrence pattern.
                                    </Div>
                Me.ShowDescription(x)
            Case "Toll Ticket call match manager"
                Dim x As XElement = <Div><b>Toll Ticket Call Match Manager </b><p></p>
                                         This process matches the call records with the toll tickets.
                                    </Div>
                Me.ShowDescription(x)
            Case "Toll Ticket Control Numbers Creator"
                ' An empty string makes the panel blank, rather than keeping the previous record's
                ' description.
                Me.ShowDescription(String.Empty)
            Case "Call Record Auto Archive"
                Dim x As XElement = <Div>
                                        <h2>Call Record Auto Archive</h2>
                                        <p></p>When this process is enabled, it automatically archives the Call Records into tab delimited text files and zipped.
                                    <p>
                                            <b>Settings</b>
                                        </p>
                                        <ul>
                                            <li><b>Call Record Auto Archive Folder Path</b> - This is the location where the archive files will be stored.</li>
                                            <li><b>Call Record Auto Archive Cut Off Days</b> - The call records will be automatically archived if older than the cut off days</li>
                                            <li><b>Call Record Auto Archive Hours Per Iteration</b> - Number of hours the archive process is allowed to run per execution.</li>
                                        </ul>
                                        <p>
                                            <b>Advanced Settings</b>
                                        </p>
                                        <ul>
                                            <li><b>Call Record Auto Archive Parallel Processing Enabled</b> - Default should be False. 
                                            This setting uses multiple threads to process. In some cases, it might improve performance. 
                                            The bottleneck is in deleting the records from Call Record table. 
                                            Though this setting theoretically should improve performance, 
                                            because of the delete operation, it does not give significant performance.</li>
                                            <li><b>Call Record Auto Archive Max Threads</b> - This setting is used to limit the total number of threads used when parallel processing is enabled.</li>
                                        </ul>

                                    </Div>
                Me.ShowDescription(x)
            Case "Call Record Old Archive to Flat File Migration"
                Dim x As XElement = <Div>
                                        <h2>Call Record Old Archive to Flat File Migration</h2>
                                        <p></p>This process moves the archived Call Records from CallRecordArchive table to tab delimited text zip files.
                                    <p>
                                            <b>Settings</b>
                                        </p>
                                        <ul>
                                            <li><b>Call Record Auto Archive Folder Path</b> - This is the location where the archive files will be stored.</li>
                                            <li><b>Call Record Auto Archive Cut Off Days</b> - not applicable for this process</li>
                                            <li><b>Call Record Auto Archive Hours Per Iteration</b> - Number of hours the archive process is allowed to run per execution.</li>
                                        </ul>
                                        <p>
                                            <b>Advanced Settings</b>
                                        </p>
                                        <ul>
                                            <li><b>Call Record Auto Archive Parallel Processing Enabled</b> - Default should be False. 
                                            This setting uses multiple threads to process. In some cases, it might improve performance. 
                                            The bottleneck is in deleting the records from Call Record table. 
                                            Though this setting theoretically should improve performance, 
                                            because of the delete operation, it does not give significant performance.</li>
                                            <li><b>Call Record Auto Archive Max Threads</b> - This setting is used to limit the total number of threads used when parallel processing is enabled.</li>
                                        </ul>

                                    </Div>
                Me.ShowDescription(x)
            Case "Metadata Import Manager"
                Dim x As XElement = <Div>
                                        <b>Metadata Import Manager</b>
                                        <p></p>
                                        Transfers Metadata from SystemMetadataMainPending to SystemMetadataMain.
                                    </Div>
                Me.ShowDescription(x)

        End Select


        ' Returns True once the loads are started, without waiting for the asynchronous grid and
        ' status loads, whose failures are reported separately.
        Return True
    End Function

    ''' <summary>
    ''' Serializes the element to its markup string and passes it to the string overload, so both
    ''' paths end in the same assignment.
    ''' </summary>
    Private Sub ShowDescription(html As XElement)
        Me.ShowDescription(html.ToString())
    End Sub
    ''' <summary>
    ''' Replaces the whole document shown in the browser control; nothing is appended.
    ''' </summary>
    Private Sub ShowDescription(html As String)
        webDescription.DocumentText = html
    End Sub


    ''' <summary>
    ''' Reads the record's action name from the "DataSet" entry of the model state rather than from
    ''' the edit controls, so it reflects the loaded data and ignores unsaved edits.
    ''' </summary>
    Private ReadOnly Property ServiceActionName() As String
        Get
            Dim detailRecordSet As System.Data.DataSet = DirectCast(Me.ValueInModelState("DataSet"), System.Data.DataSet)
            Dim transfer As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic)
            ' The data set is converted to configuration DTOs and only the first one is used,
            ' since the form holds a single record.
            Dim dtoServiceManagerConfiguration As Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic = transfer.TransferFromDataSet(detailRecordSet).First()
            Return dtoServiceManagerConfiguration.ServiceActionName
        End Get
    End Property

    ''' <summary>
    ''' Set while a status request is in flight; cleared at the start of LoadStatusCompleted.
    ''' </summary>
    Private m_inStatusLoad As Boolean
    ''' <summary>
    ''' Records that another status load was asked for while one was pending. Repeated calls merge
    ''' into one flag, so they lead to only one more request.
    ''' </summary>
    Private m_statusReloadNeeded As Boolean
    ''' <summary>
    ''' Example: the first call sends a request; a second call before it returns only sets
    ''' m_statusReloadNeeded. When the first reply arrives, it is thrown away and a new request is
    ''' sent, so the grid shows only the data from the latest request.
    ''' </summary>
    Private Sub LoadStatusBegin()
        If Me.m_inStatusLoad Then
            Me.m_statusReloadNeeded = True
            Return
        End If
        Me.m_inStatusLoad = True
        Dim stLoad As New Unique.Utilities.ModelState("ServiceManagerConfiguration.SELECT.Status")
        ' The status query is keyed by the GUID field of the current detail record.
        stLoad.HashTable("GUID") = Me.amcDetails.CurrentFieldValue("GUID", True, False, False)
        WinController.TransferControlAsync(stLoad, AddressOf Me.LoadStatusCompleted)
    End Sub
    Private Sub LoadStatusCompleted(sender As Object, modelLoad As Unique.Utilities.ModelState)
        ' The flag is cleared before the disposal check, so a late reply never leaves it stuck
        ' set.
        Me.m_inStatusLoad = False
        ' The reply can arrive after the form has closed; touching the grid then must be avoided.
        If Me.IsDisposed Then Return
        ' A newer request was made while this one ran, so this reply is stale and is replaced by a
        ' fresh request.
        If Me.m_statusReloadNeeded Then
            Me.m_statusReloadNeeded = False
            Me.LoadStatusBegin()
            Return
        End If

        ' The exception is stored even when it is Nothing, which clears an error shown by an
        ' earlier load.
        Me.amcStatus.LoadException = modelLoad.Exception
        If modelLoad.Exception IsNot Nothing Then Return
        ' The grid is rebuilt from the reply and then locked, because status is shown for reading
        ' only.
        Me.amcStatus.Initialize(modelLoad, 0, Nothing)
        Me.amcStatus.MakeReadOnly(Activation.Disabled)
        ' Gives every column of the status band the same button display style.
        Dim columns As ColumnEnumerator = Me.amcStatus.UGrid.Rows.Band.Columns.GetEnumerator()
        Do While columns.MoveNext()
            Dim column As UltraGridColumn = columns.Current
            column.ButtonDisplayStyle = CType(2, Infragistics.Win.UltraWinGrid.ButtonDisplayStyle)
        Loop ' end for columns

    End Sub

    ''' <summary>
    ''' Runs when the asynchronous runtime load finishes. The form may already be disposed by then,
    ''' so the grid is left alone in that case.
    ''' </summary>
    Private Sub m_treeRunTime_AfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeRunTime.AfterDataLoaded
        If Me.IsDisposed Then Return
        ' The column is looked up by the schema field name, so the grid's column key must match
        ' that enum name.
        Dim dateRunColumn As UltraGridColumn = Me.grdPendingRuntime.UltraGrid.Rows.Band.Columns(Common.Schema.ServiceManagerRunTime.Fields.Desired_Run_Date_and_Time.ToString)
        dateRunColumn.MaskInput = "{date} {time}"
        ' A row with no desired run time shows "(Run Now)" in this column.
        dateRunColumn.NullText = "(Run Now)"
        ' Adding rows is turned on only after the data has loaded, so the primary band exists by
        ' then.
        m_treeRunTime.PrimaryBand.AllowAddNewOption = AllowAddNew.Yes
    End Sub
    ''' <summary>
    ''' Every new runtime row gets the controller's primary search GUID in its ServiceManagerGUID
    ''' field, linking it to this configuration.
    ''' </summary>
    Private Sub m_treeRunTime_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeRunTime.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(Common.Schema.ServiceManagerRunTime.Fields.ServiceManagerGUID.ToString, Me.m_treeRunTime.PrimarySearchGuid)
    End Sub
    ''' <summary>
    ''' New off-time rows are linked the same way, through the ServiceGUID field.
    ''' </summary>
    Private Sub m_treeSchedule_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeSchedule.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(Common.Schema.ServiceManagerOffTime.Fields.ServiceGUID.ToString, Me.m_treeSchedule.PrimarySearchGuid)
    End Sub

    ''' <summary>
    ''' Marking the error handled keeps it from spreading further. The failure is instead shown on
    ''' the schedule grid, and HasSchedule stays False unless the data is initialized.
    ''' </summary>
    Private Sub m_treeSchedule_LoadDataFailed(sender As Object, e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeSchedule.LoadDataFailed
        Me.grdOffTimeSchedule.LoadException = e.Exception
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Starts the process now under the service action name taken from the current detail field,
    ''' which may include unsaved edits, and then monitors it.
    ''' </summary>
    Public Sub RunProcessNow()
        Dim cesServiceName As String = Me.amcDetails.CurrentFieldValue(Common.Schema.ServiceManagerConfiguration.Fields.Service_Action_Name.ToString, True, False, False).ToString()
        Dim oMonitor As New SingleServiceMonitor
        oMonitor.StartAndMonitorCESProcess(cesServiceName)
    End Sub

    ''' <summary>
    ''' Returns False if the picker is cancelled, and then adds no row. Otherwise a runtime row is
    ''' added holding the chosen date and time, and the method returns True.
    ''' </summary>
    Public Function RunProcessLater() As Boolean
        ' Using disposes the picker on every path, including the early cancel return.
        Using oFrmDatePicker As New FrmDatePicker
            ' Both the start and the default value of the picker are the current time.
            Dim oRange As FrmDatePicker.SelectedRange = oFrmDatePicker.ShowDateTimePicker(Now, True, Now)
            If oRange.Cancelled Then Return False
            Dim rowTreeAdd As UniqueRowManager = m_treeRunTime.AddRow()
            rowTreeAdd.UpdateFieldIfFound(Common.Schema.ServiceManagerRunTime.Fields.Desired_Run_Date_and_Time.ToString(), oRange.DateTimeSelected)
            rowTreeAdd.FinalizeAdd(True)
            Return True
        End Using

    End Function
    ''' <summary>
    ''' Sends a cancel request for this record's GUID and starts monitoring the process only when
    ''' that request succeeds.
    ''' </summary>
    Friend Sub CancelProcess()
        Dim stChange As New Unique.Utilities.ModelState("ServiceManagerRuntime.DELETE.CancelCESProcess")
        stChange.HashTable("GUID") = Me.GuidFieldValue
        If WinController.TransferControl(stChange, Me, True) Then Me.MonitorProcess()
    End Sub

    ''' <summary>
    ''' Returns False both for a missing data set and for one with no rows, so either case hides the
    ''' off-time schedule pane.
    ''' </summary>
    Private Function ShouldShowOffTimeSchedule() As Boolean
        Dim ds As DataSet = Me.amcDetails.DisplayData
        If Not ADOMod.IsDatasetWithRows(ds) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Unsaved rows in either child grid count as changes, alongside the base form's own changes.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            ' The schedule grid is checked only once its controller exists and its data has
            ' initialized, so a hidden pane or a load that is still running adds nothing.
            If Me.HasSchedule Then
                If Me.m_treeSchedule.HasChanges Then Return True
            End If
            If Me.m_treeRunTime.HasChanges Then Return True
            Return MyBase.HasChanges
        End Get
    End Property
    ''' <summary>
    ''' Runs after the base record is saved. The runtime grid is saved first, then the schedule
    ''' grid, then the base after-save step. The first failure returns False, and the later steps do
    ''' not run.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not Me.m_treeRunTime.SaveData Then Return False
        If Me.HasSchedule Then
            If Not Me.m_treeSchedule.SaveData Then Return False
        End If
        Return MyBase.SaveDetails_AfterSave()
    End Function

    ''' <summary>
    ''' True only for a live schedule controller whose data has loaded. The pane being hidden, the
    ''' load still pending, or the load having failed all leave it False.
    ''' </summary>
    Private Function HasSchedule() As Boolean
        Return Me.m_treeSchedule IsNot Nothing AndAlso Me.m_treeSchedule.IsDataInitialized
    End Function

    ''' <summary>
    ''' Attaches a monitor to a process already running under the current service action name,
    ''' without starting a new one.
    ''' </summary>
    Public Sub MonitorProcess()

        Dim cesServiceName As String = Me.amcDetails.CurrentFieldValue(Common.Schema.ServiceManagerConfiguration.Fields.Service_Action_Name.ToString, True, False, False).ToString()
        Dim oMonitor As New SingleServiceMonitor
        oMonitor.MonitorExistingCESProcess(cesServiceName)

    End Sub


End Class
