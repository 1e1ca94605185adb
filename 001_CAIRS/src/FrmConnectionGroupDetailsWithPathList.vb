' Connection group details form that extends the generic edit form with a tab listing the group's
' connection paths and a two-level grid tree of runs and their location sequence rows. Loading a
' record starts the tree's asynchronous load and then loads the path list. Pending changes and
' saving combine the tree's edits with the base form's, and the tree is saved first. GPS fixes
' become sequence rows under the selected run; when that run's child rows are not loaded yet, the
' fix is queued and added from the tree's data-loaded event. New runs take their start and end
' path numbers from the path list grid.
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CoreBase
Imports Unique.DTO.Table
Imports Unique.Framework
Imports Unique.Utilities

Public Class FrmConnectionGroupDetailsWithPathList
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' InitializeComponent must run before the designer controls (GridControl1, GridSearchControl1,
    ''' UltraDockManager1) are handed to the path list manager and the layout settings.
    ''' </summary>
    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New(New Unique.CAIRS.Common.Actions.ConnectionGroup, deleteFunction, False)
        InitializeComponent()
        amcDetails = amcSubFormDerived
        m_TabPathListManager = New PathListManager(Me, GetSettings, GridControl1, GridSearchControl1)
        FormLayoutVersion = 1
        FormLayoutUltraDockManager = UltraDockManager1


    End Sub

    ''' <summary>
    ''' The function name doubles as the return variable, so each assignment fills the object that
    ''' is returned; every action item is keyed by a ConnectionPath action string.
    ''' </summary>
    Private Shared Function GetSettings() As CAIRSDetailsListForm.TabListHelper
        GetSettings = New CAIRSDetailsListForm.TabListHelper
        GetSettings.BannerImage = My.Resources.Images.Connections_16
        GetSettings.Caption = "Connections Paths"
        GetSettings.ActionItems.Delete = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("ConnectionPath.DELETE")
        GetSettings.ActionItems.Insert = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("ConnectionPath.INSERT")
        GetSettings.ActionItems.InsertBegin = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("ConnectionPath.INSERT.BEGIN")
        GetSettings.ActionItems.List = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("ConnectionPath.LIST")
        GetSettings.ActionItems.SelectRecord = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("ConnectionPath.SELECT")
        GetSettings.ActionItems.Update = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("ConnectionPath.UPDATE")
    End Function

    ''' <summary>
    ''' Path list tab bound to the form's existing grid and search control; SearchGuid is the
    ''' connection group whose paths are listed.
    ''' </summary>
    Class PathListManager
        Inherits TabListManager


        Public Sub New(ByVal frm As FrmGenericEditDetails, ByVal settings As CAIRSDetailsListForm.TabListHelper, ByVal existingGrid As GridControl, ByVal existingSearchControl As GridSearchControl)
            MyBase.New(frm, settings, existingGrid, existingSearchControl)
        End Sub

        ''' <summary>
        ''' Works on the first table of the list's data set, passing the group's SearchGuid so added
        ''' paths belong to this group, and the MDI parent for any dialog.
        ''' </summary>
        Public Overloads Sub AddRange()
            ConnectionGroupHelper.UserAddConnectionPathRangeToDataTable(DataSetForList.Tables(0), SearchGuid, m_frmDetails.MdiParent)
        End Sub
        Public Overloads Sub DeleteRange()
            ConnectionGroupHelper.UserDeleteConnectionPathRangeFromDataTable(DataSetForList.Tables(0), m_frmDetails.MdiParent)
        End Sub

        ''' <summary>
        ''' Refuses to open a record with unsaved changes, because the detail form would load the
        ''' stored version. The path detail form is given ConnectionGroupGUID as the field that
        ''' links the path to SearchGuid, and its ShowForm result is returned.
        ''' </summary>
        Protected Overrides Function EditRecord(ByVal recordGuid As System.Guid) As Boolean
            If Me.HasChanges(recordGuid) Then
                DisplayMessage.ShowMessage("Before editing this record, all changes must be saved.", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Nothing)
                Return False
            End If
            Dim oDetailForm As Frm_ConnectionPathDetailsMain
            oDetailForm = New Frm_ConnectionPathDetailsMain(AddressOf CloseCallBack, False)
            Return oDetailForm.ShowForm(recordGuid, SearchGuid, Unique.CAIRS.Common.Schema.ConnectionPath.Fields.ConnectionGroupGUID.ToString, False)
        End Function

    End Class

#Region "Connection Group Location"

    ''' <summary>
    ''' WithEvents is required for the CallbackInvoked handler further down.
    ''' </summary>
    Private WithEvents m_TabPathListManager As PathListManager

    Public ReadOnly Property TabPathListManager() As PathListManager
        Get
            Return m_TabPathListManager
        End Get
    End Property

    ''' <summary>
    ''' The tree load is started but not awaited, so only the path list result decides whether
    ''' loading succeeded.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        LoadLocationAsync(detailRecordGuid)
        If Not (m_TabPathListManager.LoadList(detailRecordGuid)) Then Return False

        Return True
    End Function

    Private WithEvents m_treeLocation As UniqueGridTreeController

    ''' <summary>
    ''' The old controller is destroyed first so a reload for another record does not leave a
    ''' previous tree attached to the grid. Child sequence rows are matched to their run through the
    ''' run's GUID column.
    ''' </summary>
    Private Sub LoadLocationAsync(ByVal detailRecordGuid As Guid)
        Dim bandConnectionSeq As ZenleMexBand

        ObjectHelper.DestroyObject(m_treeLocation)
        m_treeLocation = New UniqueGridTreeController(Me.grdConnectionSequence.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.ConnectionGroupRun, "Connection Run"))
        m_treeLocation.UseLoadOnDemand = False

        bandConnectionSeq = m_treeLocation.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.ConnectionGroupSequence, "Location Sequence"), False)
        bandConnectionSeq.ParentRowSearchColumns.Add(UniqueModelStateItem.CreateForParentColumn(Unique.CAIRS.Common.Schema.ConnectionGroupRun.Fields.GUID.ToString))

        m_treeLocation.LoadDataAsync(detailRecordGuid)
    End Sub

    ''' <summary>
    ''' A tree that is missing or still loading reports no changes, so an unfinished asynchronous
    ''' load never blocks closing or saving.
    ''' </summary>
    Private Function HasChangesForLocation() As Boolean
        If m_treeLocation Is Nothing Then Return False
        If Not m_treeLocation.IsDataInitialized Then Return False
        Return m_treeLocation.HasChanges
    End Function

    ''' <summary>
    ''' Returns True when there is nothing to save, so the save chain carries on.
    ''' </summary>
    Private Function SaveChangesForLocation() As Boolean
        If Not HasChangesForLocation() Then Return True
        Return m_treeLocation.SaveData
    End Function

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If HasChangesForLocation() Then Return True
            Return MyBase.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' Tree edits are saved before the base after-save step; a failed tree save stops the chain and
    ''' returns False.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not SaveChangesForLocation() Then Return False
        Return MyBase.SaveDetails_AfterSave
    End Function

    ''' <summary>
    ''' Adds the path list grid to the export under the tab caption, after whatever the base form
    ''' exports.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        lstExport.Add(New ControlUtilities.Export.ExportableObject(m_TabPathListManager.GridControl1.uGrid, m_TabPathListManager.ListSettings.Caption))
    End Sub

    Private Sub m_TabPathListManager_CallbackInvoked() Handles m_TabPathListManager.CallbackInvoked
        RaiseFormDataUpdatedEvent(Me)
    End Sub

    ''' <summary>
    ''' Asks the server whether the group has cross-import detail rows. Only when rows come back and
    ''' the user answers Yes is the table put on modState, so the delete transfer carries those
    ''' records with it.
    ''' </summary>
    Protected Overrides Sub BeforeDeleteModelTransfer(modState As ModelState)
        'When deleting a Connection Group, prompt the user if they want to continue before deleting.
        Dim lclModState As New ModelState("ConnectionGroup.LIST.HasCrossImportDetail")
        lclModState.HashTable("GUID") = m_detailRecordValue
        WinController.TransferControl(lclModState)
        If lclModState.HashTable.ContainsKey("CrossImportDetailTable") AndAlso Not lclModState.HashTable("CrossImportDetailTable") Is Nothing Then
            Dim dt As DataTable = CType(lclModState.HashTable("CrossImportDetailTable"), DataTable)
            If dt.Rows.Count > 0 Then
                If DisplayMessage.Show("Deleting this Connection Group will delete associated historical import records. These records are used to verify import success. Would you like to continue deleting this Connection Group?",
                                       "Cross Import Detail",
                                       MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    'continue with deleting and delete the records as well.
                    modState.HashTable("CrossImportDetailTable") = dt
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' The fix arrives asynchronously in the event-style GetLocationComplete overload.
    ''' </summary>
    Friend Sub AddGPSLocation()
        GPS.Location.StartGetLocation(AddressOf GetLocationComplete)
    End Sub

    ''' <summary>
    ''' Checks run in order: form disposed, no GPS fix, no run selected, unsaved tree edits; any of
    ''' them ends the request with a message. Errors are shown in an error form and are not
    ''' rethrown.
    ''' </summary>
    Private Sub GetLocationComplete(sender As Object, e As GPS.UpdateLocationEventArgs)
        Try
            If Me.IsDisposed Then Return
            Dim loc As GPS.Location = e.CurrentLocation

            If loc.IsUnknown Then
                DisplayMessage.Show("This action requires a compatible GPS receiver.  GPS position is not available from this system or the GPS receiver is not yet initialized.")
                Return
            End If

            Dim runRowManager As GridTreeController.UniqueRowManager = GetSelectedRunRow()
            If runRowManager Is Nothing Then
                DisplayMessage.Show("Please select the run for which the location information needs to be added.")
                Return
            End If

            If m_treeLocation.HasChanges Then
                DisplayMessage.Show("Please complete edits to location information before proceeding.")
                Return
            End If

            Dim reqInfo As New PendingLocationData
            reqInfo.RowManager = runRowManager
            reqInfo.Location = e.CurrentLocation

            ' Rows can only be added once the run's sequence rows are loaded; otherwise the
            ' request waits in the queue until AfterDataBlockLoaded.
            If AreRunChildrenLoaded(runRowManager) Then
                runRowManager.RelatedGridRow.Expanded = True
                GetLocationComplete(reqInfo)
            Else
                AddPendingLocation(reqInfo)
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Exclamation, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a sequence row under the run, fills latitude, longitude and elevation, then gives it
    ''' the next multiple of ten above the highest existing sequence.
    ''' </summary>
    Private Sub GetLocationComplete(data As PendingLocationData)
        Dim naming As New Unique.DTO.Table.ConnectionGroupSequence.SchemaName

        Dim rows As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = data.RowManager.RelatedUltraDataRow.GetChildRows(m_treeLocation.PrimaryBand.ChildBandList(0).Key)

        ' The new row is already in rows when the range is read; rows without an integer sequence
        ' are skipped.
        Dim dataRow As Infragistics.Win.UltraWinDataSource.UltraDataRow = rows.Add(True) 'Really don't like adding rows to databands not yet loaded
        Dim dataRowManager As UniqueRowManager = m_treeLocation.GetRowManager(dataRow)

        dataRowManager.UpdateFieldIfFound(naming.FnLatitude, data.Location.Latitude)
        dataRowManager.UpdateFieldIfFound(naming.FnLongitude, data.Location.Longitude)
        dataRowManager.UpdateFieldIfFound(naming.FnElevation, data.Location.Elevation)

        Dim range As IntRange = GetSequenceRange(rows)
        Dim val As Integer = range.MaxValue.GetValueOrDefault(1)
        ' Mod binds tighter than + and -, so this is val + 10 - (val Mod 10): a max of 23 gives
        ' 30, a max of 30 gives 40, and no numbered rows (default 1) gives 10.
        Dim newVal As Integer = val + 10 - val Mod 10
        dataRowManager.UpdateFieldIfFound(naming.FnSequenceinRun, newVal)

        dataRowManager.FinalizeAdd()
    End Sub

    ''' <summary>
    ''' Child band 0 is the location sequence band added in LoadLocationAsync.
    ''' </summary>
    Private Function AreRunChildrenLoaded(ByVal runRow As UniqueRowManager) As Boolean
        Return runRow.IsChildRowDataInitialized(m_treeLocation.PrimaryBand.ChildBandList(0))
    End Function

    ''' <summary>
    ''' Created on first use; holds GPS requests whose run had no loaded child rows.
    ''' </summary>
    Private m_lstPendingLocation As Queue(Of PendingLocationData)

    ''' <summary>
    ''' The run row is expanded and scrolled into view so the user sees where the queued location
    ''' will be added.
    ''' </summary>
    Private Sub AddPendingLocation(ByVal data As PendingLocationData)
        If m_lstPendingLocation Is Nothing Then m_lstPendingLocation = New Queue(Of PendingLocationData)
        m_lstPendingLocation.Enqueue(data)
        data.RowManager.RelatedGridRow.Expanded = True
        grdConnectionSequence.UltraGrid.ActiveRowScrollRegion.ScrollRowIntoView(data.RowManager.RelatedGridRow)
    End Sub
    ''' <summary>
    ''' Pairs the target run row with the fix captured when the request was made.
    ''' </summary>
    Private Class PendingLocationData
        Public RowManager As UniqueRowManager
        Public Location As GPS.Location
    End Class

    ''' <summary>
    ''' Both values stay Nothing until a value is seen, and after that both are always set.
    ''' </summary>
    Private Class IntRange
        Public MinValue As Integer?
        Public MaxValue As Integer?
    End Class

    ''' <summary>
    ''' Drains the whole queue on each load and holds back requests that still aren't ready. They go
    ''' back on the queue only after the loop, because re-enqueueing inside the While would make it
    ''' loop forever.
    ''' </summary>
    Private Sub m_treeLocation_AfterDataBlockLoaded(sender As Object, e As UniqueGridTreeController.AfterDataBlockLoadedEventArgs) Handles m_treeLocation.AfterDataBlockLoaded
        If m_lstPendingLocation Is Nothing Then Exit Sub
        If m_lstPendingLocation.Count = 0 Then Exit Sub

        Dim lstNotAdded As New List(Of PendingLocationData)

        Dim obj As PendingLocationData
        While m_lstPendingLocation.Count > 0
            obj = m_lstPendingLocation.Dequeue
            If AreRunChildrenLoaded(obj.RowManager) Then
                GetLocationComplete(obj)
            Else
                lstNotAdded.Add(obj)
            End If
        End While

        For Each obj In lstNotAdded
            m_lstPendingLocation.Enqueue(obj)
        Next
    End Sub

    ''' <summary>
    ''' A selected sequence row resolves to its parent run. The result is Nothing when the tree
    ''' isn't loaded or no row is active.
    ''' </summary>
    Private Function GetSelectedRunRow() As UniqueRowManager
        If Not m_treeLocation.IsDataInitialized Then Return Nothing
        Dim rowMan As UniqueRowManager = m_treeLocation.ActiveRowManager
        If rowMan Is Nothing Then Return Nothing
        If rowMan.RelatedBand Is m_treeLocation.PrimaryBand Then Return rowMan
        Return rowMan.ParentRowManager
    End Function

    ''' <summary>
    ''' New runs get the group GUID and, when the path list has rows, its lowest and highest path
    ''' numbers; with an empty list both path fields are left as they are. New sequence rows get the
    ''' parent run's GUID.
    ''' </summary>
    Private Sub m_treeLocation_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeLocation.AfterRowAdded
        If e.uniqueBand Is m_treeLocation.PrimaryBand Then
            Dim naming As New Unique.DTO.Table.ConnectionGroupRun.SchemaName

            e.rowManagerForNewRow.UpdateFieldIfFound(naming.FnConnectionGroupGUID, GuidFieldValue)


            Dim range As IntRange = GetPathRange()
            If range.MinValue.HasValue Then
                e.rowManagerForNewRow.UpdateFieldIfFound(naming.FnStartPathNumber, range.MinValue.Value)
                e.rowManagerForNewRow.UpdateFieldIfFound(naming.FnEndPathNumber, range.MaxValue.Value)
            End If


        Else
            Dim runGuid As Guid = GuidHelper.ObjectToGuid(e.rowManagerForNewRow.ParentRowManager.Item("GUID"))

            e.rowManagerForNewRow.UpdateFieldIfFound("ConnectionGroupTerminalRunGUID", runGuid)
        End If
    End Sub

    ''' <summary>
    ''' Rows whose sequence is not an integer are ignored, so a collection with no numbered rows
    ''' returns both values as Nothing.
    ''' </summary>
    Private Function GetSequenceRange(sequenceRowCollection As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection) As IntRange
        Dim retVal As New IntRange
        Dim strSequence As String = "Sequence_in_Run"
        For Each rowThis As Infragistics.Win.UltraWinDataSource.UltraDataRow In sequenceRowCollection
            Dim rowMan As UniqueRowManager = m_treeLocation.GetRowManager(rowThis)
            Dim val As Integer? = ConvHelper.TryInteger(rowMan.Item(strSequence))
            If Not val.HasValue Then Continue For
            If retVal.MinValue.HasValue Then
                retVal.MinValue = Math.Min(retVal.MinValue.Value, val.Value)
                retVal.MaxValue = Math.Max(retVal.MaxValue.Value, val.Value)
            Else
                retVal.MinValue = val
                retVal.MaxValue = val
            End If
        Next

        Return retVal
    End Function

    ''' <summary>
    ''' Unlike GetSequenceRange, a path number that can't be read counts as 0: paths 3, blank and 7
    ''' give a range of 0 to 7.
    ''' </summary>
    Private Function GetPathRange() As IntRange
        Dim retVal As New IntRange

        Dim strPathNumber As String = Unique.CAIRS.Common.Schema.View.ConnectionPathWithAssignment.Fields.Path_Number.ToString
        Dim enumPaths As Infragistics.Win.UltraWinGrid.RowEnumerator = m_TabPathListManager.GridControl1.UltraGrid.Rows.GetEnumerator
        While enumPaths.MoveNext
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = enumPaths.Current
            Dim intPath As Integer = ConvHelper.TryInteger(row.Cells(strPathNumber).Value, 0)
            If retVal.MinValue.HasValue Then
                retVal.MinValue = Math.Min(retVal.MinValue.Value, intPath)
                retVal.MaxValue = Math.Max(retVal.MaxValue.Value, intPath)
            Else
                retVal.MinValue = intPath
                retVal.MaxValue = intPath
            End If
        End While


        Return retVal
    End Function

    ''' <summary>
    ''' Only a change to the run number in the run band regenerates the run identifier, and only
    ''' while the identifier is empty or still in the generated form, so identifiers typed by the
    ''' user are kept. Run number 5 gives "Run 5 - " followed by the current time as MMddyyyyHHmmss.
    ''' </summary>
    Private Sub m_treeLocation_AfterCellDataUpdated(sender As Object, e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeLocation.AfterCellDataUpdated
        If e.Column.Band.Key <> m_treeLocation.PrimaryBand.Key Then Exit Sub 'Not a key band
        Dim naming As New Unique.DTO.Table.ConnectionGroupRun.SchemaName

        If e.Column.Key <> naming.FnConnectionGroupRunNumber Then Exit Sub

        Dim intRunNumber As Integer? = ConvHelper.TryInteger(e.NewValue)
        If intRunNumber Is Nothing Then Exit Sub

        Dim rowMan As UniqueRowManager = m_treeLocation.GetRowManager(e.Row)
        Dim strRunId As String = StringManip.ObjectToString(rowMan.Item(naming.FnConnectionGroupRunIdentifier))
        If Not IsRunIdStandard(strRunId) Then Exit Sub 'Preserve user
        rowMan.UpdateFieldIfFound(naming.FnConnectionGroupRunIdentifier, "Run " & intRunNumber.Value.ToString & " - " & Now.ToString("MMddyyyyHHmmss"))
        rowMan.FinalizeAdd()
    End Sub

    ''' <summary>
    ''' Generated form is "Run ", numeric text, then " - ". "Run 12 - x" has the dash at 6, and
    ''' Substring(4, 2) is "12", so it returns True. "Run - x" has the dash at 3, below 4, so it
    ''' returns False; "Run  - x" gives an empty number, which is not numeric.
    ''' </summary>
    Private Function IsRunIdStandard(ByVal runId As String) As Boolean
        If String.IsNullOrEmpty(runId) Then Return True
        Dim indexDash As Integer = runId.IndexOf(" - ")
        If indexDash < 4 Then Return False
        If Not runId.StartsWith("Run ") Then Return False
        If Not IsNumeric(runId.Substring(4, indexDash - 4)) Then Return False

        Return True
    End Function

#End Region

End Class
