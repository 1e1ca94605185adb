' Edits one standard set device record by sharing a single StandardSetViewModel among the button,
' image, directory, feature and pick-list controls, alongside device detail, facilities
' connectivity, accounting, equipment and services, and notes panes. After the main record loads,
' child state is reset and device detail and set type data are requested asynchronously. Each
' completion is compared with the latest request's switch and set type, so results for an outdated
' selection are dropped. Cell edits in the main grid repeat that refresh without forcing reloads.
' Saving validates the children, saves the view model, then saves facilities, accounting and
' equipment in a chain where one failure skips the rest. A switch sync may be offered afterwards.
Imports System.Collections.ObjectModel
Imports Microsoft.SqlServer.MessageBox
Imports Unique.Utilities
Imports Unique.Framework.MetaAssoc.Client
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.Framework.Connectivity.Model
Imports Unique.Framework.StandardDirectory.Model
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CoreBase.Root.Interfaces
Imports CAIRS.UICore
Imports Unique.CAIRS.WPF.Areas.Switch
Imports Unique.CAIRS.WPF.Areas.PendingChange
Imports CAIRS.GPS
Imports Unique.CAIRS.UI

Imports CAIRS.UIHelper.Account.OrganizationSyncHelper
Imports Unique.Framework.SystemSetting

Public Class FrmStandardSetDetail

    Public Sub New()
        MyBase.New(CType(New Unique.CAIRS.Common.Actions.StandardSetDevice, Unique.CoreBase.ActionBase.IActionBasic), Nothing, False)
        InitializeComponent()

        ' The view model is created before InitZoomLevel writes to it, and its ZoomLevelChanged
        ' handler is attached only afterwards, so loading the stored zoom does not immediately
        ' save it back.
        m_setModel = New StandardSetViewModel
        InitZoomLevel()
        AddHandler m_setModel.AfterSetTemplateAction, AddressOf AfterSetTemplateAction
        AddHandler m_setModel.ZoomLevelChanged, AddressOf ZoomLevelChanged
        AddHandler m_setModel.StatusTextUpdated, AddressOf StatusTextUpdated

        ' Until the first load, the buttons, image and device detail panes all show this message
        ' in place of data.
        SetChildControlException(New Unique.CoreBase.Exceptions.InformationMessageException("No data loaded."), True)

        ' All five controls get the same view model instance, so a change made through one is
        ' visible to the others without extra wiring.
        StandardSetButtonControl1.ViewModel = m_setModel
        StandardSetImageControl1.ViewModel = m_setModel
        StandardDirectoryControl1.ViewModel = m_setModel
        cntFeature.ViewModel = m_setModel
        StandardFeaturePickListControl1.ViewModel = m_setModel

        ' amcDetails and amcStandardSetDevice name the same control from here on; both names are
        ' used throughout the class for the main record.
        amcDetails = amcStandardSetDevice

        MetaEditManager.AddControl(amcDetails)
        MetaEditManager.AddControl(cntDeviceDetail)
        MetaEditManager.AddControl(StandardDirectoryControl1)

        ' The two modes are exclusive: enhanced mode hides the account management pane and uses
        ' the customer code grid, while the other mode hides the customer code pane. Later methods
        ' branch on the same setting to pick which control to load, save and export.
        If UsingEnhancedCustomerCodes Then
            FormLayoutConfigKey = "StandardSetMainEnhanced"
            Dim accountingPane = UltraDockManager1.PaneFromControl(grpAccountManagement)
            accountingPane.Close()

            AddHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
            AddHandler grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate

        Else
            Dim customerCodePane = UltraDockManager1.PaneFromControl(grpCustomerCode)
            customerCodePane.Close()

            AddHandler cntAccountManagement.AfterAccountManagementTargetCellUpdate, AddressOf Accounting_AfterTargetCellUpdate
        End If
        FormLayoutVersion = 2
        FormLayoutUltraDockManager = UltraDockManager1
        ShowAllLoadIndicators = False

        AddHandler MetaEditManager.LoadParameterSelected, AddressOf MetaEditManager_LoadParameterSelected
    End Sub

    ''' <summary>
    ''' The system setting is read on every access rather than cached, with False passed as the
    ''' fallback for GetBoolean.
    ''' </summary>
    Private ReadOnly Property UsingEnhancedCustomerCodes As Boolean
        Get
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    Private Sub StatusTextUpdated(sender As Object, e As EventArgs)
        ' When the form is not hosted in a parent edit form, the status text is dropped.
        ParentEditForm?.StatusUpdateText(m_setModel.GetStatusText())
    End Sub

    Private Sub ZoomLevelChanged(sender As Object, e As EventArgs)
        ' Stores the zoom under the same key that InitZoomLevel reads, so the image zoom persists
        ' between uses of the form.
        Using setting As New CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Double)(100)
            setting.SaveSetting("SetImageZoomLevel", m_setModel.ZoomLevel)
        End Using
    End Sub

    Private Sub InitZoomLevel()
        Using setting As New CAIRS.ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Double)(100)
            m_setModel.ZoomLevel = setting.LoadSetting("SetImageZoomLevel")
        End Using
    End Sub

    ''' <summary>
    ''' Keeps the main record's template reference in step with template actions taken through the
    ''' view model. An insert points the record at the new template by GUID and name, a delete
    ''' clears the reference, and any other action key is ignored. The IsDisposed check covers
    ''' events raised after the form has closed.
    ''' </summary>
    Private Sub AfterSetTemplateAction(sender As Object, e As AfterTemplateActionEventArgs)
        Try
            If IsDisposed Then
                Exit Sub
            End If
            Dim result As String = "StandardSetTemplateGUID"
            If e.RelatedModelState.ActionKey = "StandardSetTemplate.INSERT" Then
                amcDetails.UpdateReferenceFieldValue(result, e.Template.DTO.GUID, e.Template.DTO.SetTemplateName)
            ElseIf e.RelatedModelState.ActionKey = "StandardSetTemplate.DELETE" Then
                ' After the reference is cleared, AcceptChanges is called on the control so the
                ' cleared value is treated as accepted.
                amcDetails.CurrentFieldValue(result, True, False, False) = DBNull.Value
                amcDetails.AcceptChanges()
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private WithEvents m_setModel As StandardSetViewModel

    ''' <summary>
    ''' Order matters here: defaults for a new record are filled first, facilities loading reads the
    ''' site from the main record, RefreshChildControlState(True) discards every cached child load,
    ''' and the base class runs last.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        LoadDetails_AfterLoad_ManageAutoFillMain()
        LoadDetails_AfterLoad_LoadFacilitiesIfNeeded(detailRecordGuid)
        RefreshChildControlState(True, Nothing)
        LoadNotes()
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Only new records are touched. The identifier gets a placeholder, and when a work order is
    ''' known but the form is not attached to it, that work order's switch is prefilled. Existing
    ''' records keep their stored values.
    ''' </summary>
    Private Sub LoadDetails_AfterLoad_ManageAutoFillMain()
        Dim workOrder As Unique.CAIRS.Common.WorkOrderInfo = ParentEditForm.WorkOrderInfo
        Dim isAttachedToWorkOrder As Boolean = ParentEditForm.WorkOrderAttached

        If amcDetails.IsNewRecord Then
            Dim setDeviceSchema As New StandardSetDevice
            amcDetails.CurrentFieldValue(setDeviceSchema.Fn(StandardSetDevice.Fields.Set_Device_Identifier, False), False, False, False) = "(Automatic by Switch Type)"
            If workOrder IsNot Nothing AndAlso isAttachedToWorkOrder = False Then
                If workOrder.SwitchGUID.HasValue Then
                    amcDetails.UpdateReferenceFieldValue(setDeviceSchema.Fn(StandardSetDevice.Fields.SwitchGUID, False), workOrder.SwitchGUID.Value)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the set device identifier as the facilities caption; it is called only for saved
    ''' records, whose identifier is no longer the placeholder.
    ''' </summary>
    Private Sub SetFacilitiesPrimaryCaption()
        FacilitiesConnectivityControl1.PrimaryCaption = StringManip.ObjectToString(amcDetails.CurrentFieldValue(StandardSetDevice.Fields.Set_Device_Identifier.ToString, True, False, False))
    End Sub


    Private Sub LoadDetails_AfterLoad_LoadFacilitiesIfNeeded(detailRecordGuid As Guid)


        ' The site is pushed to the facilities control before it loads, with changedByUser False
        ' because this is not a user edit.
        SetSiteGUID(False)
        If IsNewRecord = False Then
            SetFacilitiesPrimaryCaption()
        End If

        FacilitiesConnectivityControl1.amcDetails.WorkOrderAttached = ParentEditForm.WorkOrderAttached
        FacilitiesConnectivityControl1.amcDetails.WorkOrderInfo = ParentEditForm.WorkOrderInfo

        ' SkipLoadIndicator is a one-shot flag set by ManageSaveFacilities after a failed save. It
        ' skips this reload so the unsaved facilities edits survive, and it is cleared straight
        ' afterwards so the following load proceeds normally.
        If FacilitiesConnectivityControl1.SkipLoadIndicator = False Then
            FacilitiesConnectivityControl1.LoadByRecordGuidAsync(detailRecordGuid, Assignment.Fields.StandardSetGUID, Guid.Empty, Assignment.Fields.GUID)
        End If
        FacilitiesConnectivityControl1.SkipLoadIndicator = False
    End Sub

    ''' <summary>
    ''' Feeds the set's directory numbers to the facilities location selector as alternate
    ''' assignments. Nothing happens when there is no connectivity setting or when AllowForSets()
    ''' returns True. Calls that are not the initial load need a prior load and snapshot the GUIDs
    ''' already in the alternate list. After the list is replaced, each returned assignment whose
    ''' GUID was not in that snapshot is loaded into the facilities control.
    ''' </summary>
    Private Sub UpdateFacilitiesAlternateAssignmentList(isInitialLoad As Boolean)
        Dim dto As Unique.CAIRS.Common.SysSettings.ValueHelper.ConnectivityForStandardSets = FacilitiesConnectivityControl1?.DataViewModel?.Data?.StandardSetting
        If dto Is Nothing Then
            Exit Sub
        End If
        If dto.AllowForSets() Then
            Exit Sub
        End If
        Dim excludeAssignmentGuids As New HashSet(Of Guid)
        If isInitialLoad = False Then
            ' m_hadFacilitiesLoad is cleared by a forced refresh and set at the end of this
            ' method, so button or directory events that arrive before the initial list is built
            ' are ignored.
            If m_hadFacilitiesLoad = False Then
                Exit Sub
            End If
            Dim lstAssignments = FacilitiesConnectivityControl1?.MultipleLocationSelectControl1?.AlternateAssignmentList
            If lstAssignments IsNot Nothing Then
                For Each al In lstAssignments
                    excludeAssignmentGuids.Add(al.RecordGuid)
                Next
            End If

        End If


        Dim btnList As ObservableCollection(Of ButtonItemViewModel) = m_setModel?.ButtonList
        If btnList Is Nothing Then
            Exit Sub
        End If
        Dim lstAvail As New List(Of Unique.Framework.Connectivity.Model.ConfiguredItemAssignment)
        Dim selectedAssignment As Unique.Framework.Connectivity.Model.ConfiguredItemAssignment = Nothing
        ' Buttons without a directory are skipped. The first usable button becomes the selection,
        ' and any later button marked IsSelected replaces it. For example, with button 1
        ' (directory, not selected), button 2 (no directory) and button 3 (directory, selected),
        ' button 3 is chosen; if no button is selected, button 1 stays.
        For Each btn In btnList
            Dim itemDir As DirectoryDataModel = btn?.Data?.Directory
            If itemDir Is Nothing Then
                Continue For
            End If
            Dim cia = New Unique.Framework.Connectivity.Model.ConfiguredItemAssignment
            cia.Caption = itemDir.DirectoryNumber
            cia.AssignmentFieldName = "StandardDirectoryGUID"
            cia.RecordGuid = itemDir.DTO.GUID


            lstAvail.Add(cia)
            If btn.IsSelected OrElse selectedAssignment Is Nothing Then
                selectedAssignment = cia
            End If
        Next
        FacilitiesConnectivityControl1.MultipleLocationSelectControl1.SelectedAssignment = selectedAssignment
        Dim lstRemovedAssignments = FacilitiesConnectivityControl1.MultipleLocationSelectControl1.SetAlternateAssignmentList(lstAvail)
        m_hadFacilitiesLoad = True
        If isInitialLoad = False Then
            For Each al In lstRemovedAssignments
                If excludeAssignmentGuids.Contains(al.RecordGuid) = False Then
                    FacilitiesConnectivityControl1.LoadByRecordGuidAsync(al.RecordGuid, al.AssignmentFieldName, False)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Central refresh for the child panes. forceLoad True clears the cached model states so every
    ''' later Matches check fails and all data reloads. forceLoad False reacts to one edited cell
    ''' and reuses loads whose switch and set type still match. Loading is gated in stages: with no
    ''' switch nothing loads, and with no set type only device detail loads.
    ''' </summary>
    Private Sub RefreshChildControlState(forceLoad As Boolean, e As CellEventArgs)
        If forceLoad = True Then

            cntEquipmentAndServices.TurnOffWait()
            cntAccountManagement.TurnOffWait()
            m_hadFacilitiesLoad = False
            m_modelDeviceDetail = Nothing
            m_modelSetType = Nothing
            cntDeviceDetail.ResetData()
            m_setModel.ResetData()
            ' The view model is reset before it receives the freshly loaded main record, so its
            ' state from the previous record is gone before the new data arrives.
            m_setModel.AfterPrimaryDataLoaded(amcStandardSetDevice, m_modelState)

            UpdateFacilitiesAlternateAssignmentList(True)

        Else
            ' e is Nothing when this is called from a load parameter selection, and the
            ' null-conditional chain then yields Nothing, so the site is not pushed.
            If StandardSetDevice.Fields.SiteGUID.ToString().Equals(e?.Cell?.Column?.Key) Then
                SetSiteGUID(True)
            End If

            If m_setModel.PrimarySetData Is Nothing Then
                Exit Sub
            End If
            ' The template is checked before DataChanged so the view model never sees a template
            ' that belongs to a different switch or set type.
            ResetTemplateIfNeeded(e)
            m_setModel.DataChanged()
        End If

        'If the switch is chosen, we don't need to wait anymore.
        Dim dto = m_setModel.GetSetDTO()
        If dto.SwitchGUID = Guid.Empty Then
            ' True puts the message on device detail as well, because device detail cannot load
            ' without a switch.
            SetChildControlException(New Unique.CoreBase.Exceptions.InformationMessageException("Please select a switch."), True)
            Exit Sub
        End If
        LoadDeviceDetailAsync(dto, forceLoad)

        If dto.SetTypeGUID = Guid.Empty Then
            ' False leaves device detail alone, since its load has already started above and needs
            ' only the switch.
            SetChildControlException(New Unique.CoreBase.Exceptions.InformationMessageException("Please select a set type."), False)
            Exit Sub
        End If

        LoadSetTypeDataAsync(dto, forceLoad)
        StandardSetImageControl1.LoadSetTypeImageAsync(dto.SetTypeGUID)
        m_setModel.FeaturePickListOpened()

        m_setModel.LoadSyncFailures()
    End Sub


    ''' <summary>
    ''' Returns True for a new record or one with no changes. Otherwise it returns the parent form's
    ''' save prompt result, so False means the user declined or the save did not go through.
    ''' </summary>
    Private Function PromptThenSaveIfExisting() As Boolean
        If IsNewRecord Then
            Return True
        End If
        If HasChanges = False Then
            Return True
        End If
        If ParentEditForm.PromptSaveBeforeContinue(True) = False Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' These Friend button actions forward straight to the directory control, which holds the
    ''' logic.
    ''' </summary>
    Friend Sub ButtonActionDirectoryAdd()
        StandardDirectoryControl1.AddDirectoryClicked()
    End Sub

    Friend Sub ButtonActionDirectoryChange()
        StandardDirectoryControl1.ChangeDirectoryClicked()
    End Sub

    Friend Sub ButtonActionDirectoryDelete()
        StandardDirectoryControl1.DeleteDirectoryClicked()
    End Sub

    Private Function GetSwitchGuid() As Guid
        Dim dto = m_setModel.GetSetDTO()
        Return dto.SwitchGUID
    End Function

    Friend Sub ButtonActionSubscriberAddExisting(ByVal includeSwitchData As Boolean)
        StandardDirectoryControl1.AddExistingSubscriberClicked(includeSwitchData)
    End Sub

    Friend Sub ButtonActionSubscriberAddNew(ByVal includeSwitchData As Boolean)
        StandardDirectoryControl1.AddNewSubscriberClicked(includeSwitchData)
    End Sub

    Friend Sub ButtonActionSubscriberDelete()
        StandardDirectoryControl1.DeleteSubscriberClicked()
    End Sub

    ''' <summary>
    ''' Re-entry guard shared by SyncNow, SyncCancel and SyncScheduleDelete. It is reset in each
    ''' Finally block, so an early Exit Sub inside the Try still releases it.
    ''' </summary>
    Dim m_inSyncDialog As Boolean

    ''' <summary>
    ''' needToSaveIfChangesFound True is the user-started path: it requires a save first and clears
    ''' m_needToShowSyncChanges so the reload after that save does not open the dialog again.
    ''' ShowSyncNowAfterSaveIfNeeded calls this with False because the save has already happened.
    ''' </summary>
    Friend Sub SyncNow(needToSaveIfChangesFound As Boolean)
        If m_inSyncDialog Then
            Exit Sub
        End If
        m_inSyncDialog = True
        Try
            If needToSaveIfChangesFound Then
                If ParentEditForm.PromptSaveBeforeContinue(True) = False Then
                    Exit Sub
                End If
                m_needToShowSyncChanges = False
            End If

            Dim changes As PendingChangesViewModel = m_setModel.GetPendingChanges()


            If StandardSyncHelper.ShowSync(changes) Then
                ' ShouldSyncNow is read from the changes before they are passed to SetSyncNow, and
                ' only that captured value decides whether the sync runs immediately.
                Dim shouldSyncNow As Boolean = changes.RunSetting.ShouldSyncNow
                m_setModel.SetSyncNow(IsNewRecord, changes)
                If shouldSyncNow Then
                    RunSyncProcessThroughFakeCes(changes)
                End If

            End If
        Finally
            m_inSyncDialog = False
        End Try
    End Sub

    Private Sub RunSyncProcessThroughFakeCes(changes As PendingChangesViewModel)
        ParentEditForm?.StatusUpdateText("Performing switch sync...")
        ' The sync runs for this record's GUID against the switch currently selected in the view
        ' model, and ResyncFromSwitchComplete is called when monitoring finishes.
        StandardSyncHelper.SyncNow("StandardSetDevice", GuidFieldValue, GetSwitchGuid(), True, AddressOf ResyncFromSwitchComplete, changes, changes.RunSetting, True)
    End Sub

    ''' <summary>
    ''' The callback can arrive after the form is closed, hence the IsDisposed check. RefreshForm
    ''' then reloads the record so the post-sync state is shown.
    ''' </summary>
    Private Sub ResyncFromSwitchComplete(sender As Object, e As MonitoringCompleteEventArgs)
        If IsDisposed Then
            Exit Sub
        End If
        ParentEditForm?.StatusUpdateText("Switch sync complete.")
        ParentEditForm?.RefreshForm()
    End Sub

    ''' <summary>
    ''' Unlike SyncNow(False), cancelling always requires unsaved changes to be saved first, and it
    ''' targets changes in Pending status.
    ''' </summary>
    Friend Sub SyncCancel()
        If m_inSyncDialog Then
            Exit Sub
        End If
        m_inSyncDialog = True
        Try
            If ParentEditForm.PromptSaveBeforeContinue(True) = False Then
                Exit Sub
            End If
            m_needToShowSyncChanges = False
            Dim changes As PendingChangesViewModel = m_setModel.GetPendingChanges()
            If StandardSyncHelper.ShowCancelSync(changes, Unique.DTO.Table.SystemDataChange.ChangeStatus.Pending) Then
                m_setModel.SetSyncCancel(IsNewRecord, changes)

            End If
        Finally
            m_inSyncDialog = False
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing result or an Aborted dialog leaves everything unchanged. When the schedule starts
    ''' a sync that is already running, the form closes once the schedule is applied.
    ''' </summary>
    Friend Sub SyncScheduleDelete()
        If m_inSyncDialog Then
            Exit Sub
        End If
        m_inSyncDialog = True
        Try
            If ParentEditForm.PromptSaveBeforeContinue(True) = False Then
                Exit Sub
            End If
            m_needToShowSyncChanges = False
            Dim changes As PendingDeleteViewModel = StandardSyncHelper.ShowScheduleDelete(m_setModel.GetSyncDeleteSchedule())
            If changes Is Nothing Then
                Exit Sub
            End If
            If changes.Result = DeleteDialogResult.Aborted Then
                Exit Sub
            End If

            m_setModel.SetSyncScheduleDelete(changes)
            If changes.IsSyncRunning Then
                Me.Close()

            End If
        Finally
            m_inSyncDialog = False
        End Try

    End Sub

    ''' <summary>
    ''' No re-entry guard or save prompt is used here; the view model handles the cancellation on
    ''' its own.
    ''' </summary>
    Friend Sub SyncCancelPendingDelete()
        m_setModel.SetSyncCancelDelete()

    End Sub

    ''' <summary>
    ''' Holds the most recent set type request. Completions are compared against it, and Nothing
    ''' forces the next load.
    ''' </summary>
    Private m_modelSetType As ModelState

    ''' <summary>
    ''' The new request is stored in the field before comparing, so the old model is checked against
    ''' the new request's DTO. On a match outside a forced load, the old, already loaded state is
    ''' restored and no request is sent. Otherwise the buttons show a waiting message and the
    ''' request runs asynchronously.
    ''' </summary>
    Private Sub LoadSetTypeDataAsync(mainDTO As Unique.DTO.Table.StandardSetDevice.DTOBasic, forceLoad As Boolean)
        Dim oldModel = m_modelSetType

        m_modelSetType = New ModelState("StandardSetDevice.SELECT.LoadSetTypeData")
        m_modelSetType.HashTable("DTOSingle") = mainDTO

        If forceLoad = False Then
            If LoadedSetTypeDataMatches(oldModel) Then
                m_modelSetType = oldModel
                Exit Sub
            End If
        End If
        m_setModel.ButtonException = New Unique.CoreBase.Exceptions.InformationMessageException("Preparing to load data.")

        WinController.TransferControlAsync(m_modelSetType, AddressOf LoadSetTypeDataCompleted)
    End Sub

    Friend Sub SetTemplateDelete()
        m_setModel.SetTemplateDelete()
    End Sub

    Friend Sub SetTemplateUpdate()
        m_setModel.SetTemplateUpdate()

    End Sub

    Friend Sub SetTemplateCreate()
        m_setModel.SetTemplateCreate()

    End Sub

    ''' <summary>
    ''' Errors are shown on the buttons. A result whose switch or set type differs from the latest
    ''' request is dropped: if set type A is chosen and then B before A's data arrives, A's result
    ''' is compared with B's request and discarded.
    ''' </summary>
    Private Sub LoadSetTypeDataCompleted(sender As Object, e As ModelState)
        If e.Exception IsNot Nothing Then
            m_setModel.ButtonException = e.Exception
            Exit Sub
        End If
        If LoadedSetTypeDataMatches(e) = False Then
            Exit Sub
        End If

        m_setModel.SetTypeData = e

    End Sub

    Private Function LoadedSetTypeDataMatches(loadedModel As ModelState) As Boolean
        Return ModelDataMatches(loadedModel, m_modelSetType, True)
    End Function

    Private Function LoadedDeviceDetailDataMatches(loadedModel As ModelState) As Boolean
        Return ModelDataMatches(loadedModel, m_modelDeviceDetail, False)
    End Function

    ''' <summary>
    ''' Compares the DTOs stored under DTOSingle in both models by SwitchGUID, and by SetTypeGUID
    ''' when compareSetType is True. Any Nothing model counts as a mismatch.
    ''' </summary>
    Private Function ModelDataMatches(loadedModel As ModelState, newModel As ModelState, compareSetType As Boolean) As Boolean
        If loadedModel Is Nothing Then
            Return False
        End If
        If newModel Is Nothing Then
            Return False
        End If
        If loadedModel Is Nothing Then
            Return False
        End If
        Dim newDtoDeviceDetail As Unique.DTO.Table.StandardSetDevice.DTOBasic = newModel.HashTable("DTOSingle")
        Dim loadedDtoDeviceDetail As Unique.DTO.Table.StandardSetDevice.DTOBasic = loadedModel.HashTable("DTOSingle")

        If newDtoDeviceDetail?.SwitchGUID <> loadedDtoDeviceDetail?.SwitchGUID Then
            Return False
        End If
        If compareSetType AndAlso newDtoDeviceDetail?.SetTypeGUID <> loadedDtoDeviceDetail?.SetTypeGUID Then
            Return False
        End If

        ' While the main row has a Proposed version and its SwitchGUID item there is not the same
        ' object as the Current one, the set type dropdown is reset and the models are treated as
        ' different.
        If amcDetails.DisplayData.Tables(0).Rows(0).HasVersion(DataRowVersion.Proposed) = True Then
            If amcDetails.DisplayData.Tables(0).Rows(0).Item(StandardSetDevice.Fields.SwitchGUID.ToString, DataRowVersion.Current) IsNot amcDetails.DisplayData.Tables(0).Rows(0).Item(StandardSetDevice.Fields.SwitchGUID.ToString, DataRowVersion.Proposed) Then
                amcDetails.ResetDropdown(StandardSetDevice.Fields.SetTypeGUID.ToString)
                Return False
            End If
        End If
        Return True

    End Function

    ''' <summary>
    ''' The chosen load parameter is kept for LoadDeviceDetailAsync, and the refresh is not forced
    ''' so that method decides whether a reload is needed.
    ''' </summary>
    Private Sub MetaEditManager_LoadParameterSelected(sender As Object, e As Unique.Model.OptionSet.ItemSelectedEventArgs)
        m_selectedLoadParameter = e.SelectedItem
        RefreshChildControlState(False, Nothing)

    End Sub

    Private m_modelDeviceDetail As ModelState

    ''' <summary>
    ''' m_previousLoadParameter is the parameter used by the last device detail request that was
    ''' actually sent; m_selectedLoadParameter is the user's current choice.
    ''' </summary>
    Private m_previousLoadParameter As Unique.Model.OptionSet.OptionSetItem
    Private m_selectedLoadParameter As Unique.Model.OptionSet.OptionSetItem
    ''' <summary>
    ''' Sends the set DTO together with the chosen load parameter's value under CairsRelatedField.
    ''' The earlier load is reused only when not forced, when the parameter values are equal as
    ''' strings (Nothing equals Nothing), and when the switch still matches. Otherwise both the view
    ''' model's copy and the control are cleared before the new request.
    ''' </summary>
    Private Sub LoadDeviceDetailAsync(mainDTO As Unique.DTO.Table.StandardSetDevice.DTOBasic, forceLoad As Boolean)
        Dim oldModel = m_modelDeviceDetail

        m_modelDeviceDetail = New ModelState("StandardSetDevice.SELECT.LoadDeviceDetail")
        m_modelDeviceDetail.HashTable("StandardSetDevice") = mainDTO
        m_modelDeviceDetail.HashTable("CairsRelatedField") = StringManip.ObjectToString(m_selectedLoadParameter?.Value)

        If forceLoad = False AndAlso String.Equals(m_previousLoadParameter?.Value?.ToString(), m_selectedLoadParameter?.Value?.ToString()) Then
            If LoadedDeviceDetailDataMatches(oldModel) Then
                m_modelDeviceDetail = oldModel
                Exit Sub
            End If
        End If
        m_previousLoadParameter = m_selectedLoadParameter
        m_setModel.DeviceDetailModel = Nothing
        cntDeviceDetail.ResetData()
        cntDeviceDetail.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("Preparing to load data.")

        WinController.TransferControlAsync(m_modelDeviceDetail, AddressOf LoadDeviceDetailCompleted)
    End Sub

    ''' <summary>
    ''' Handles a device detail result. On error the message goes to the device detail pane, and an
    ''' unsupported switch type clears both switch and set type so the user has to choose again.
    ''' Results for an outdated switch or set type are dropped, and a current one is stored as the
    ''' cached model before the dependent panes load.
    ''' </summary>
    Private Sub LoadDeviceDetailCompleted(sender As Object, e As ModelState)
        Try


            If e.Exception IsNot Nothing Then
                If cntDeviceDetail Is Nothing Then
                    Exit Sub
                End If
                cntDeviceDetail.LoadException = e.Exception
                If InStr(e.Exception.ToString(), "Standard Set Device currently does not currently support switch type") > 0 Then
                    amcDetails.CurrentFieldValue(StandardSetDevice.Fields.SwitchGUID.ToString(), True, False, False) = DBNull.Value
                    amcDetails.CurrentFieldValue(StandardSetDevice.Fields.SetTypeGUID.ToString(), True, False, False) = DBNull.Value
                    amcDetails.ResetDropdown(StandardSetDevice.Fields.SetTypeGUID.ToString())
                End If
                Exit Sub
            End If

            ' A forced refresh sets this field to Nothing, so a completion that arrives after such
            ' a reset is ignored.
            If m_modelDeviceDetail Is Nothing Then
                Exit Sub
            End If
            Dim dtoLoadedSet = GetSetDTOFromModel(m_modelDeviceDetail)
            Dim dtoDeviceDetail = GetSetDTOFromModel(e)
            If dtoLoadedSet.SwitchGUID <> dtoDeviceDetail.SwitchGUID Then
                Exit Sub
            End If
            If dtoLoadedSet.SetTypeGUID <> dtoDeviceDetail.SetTypeGUID Then
                Exit Sub
            End If
            ' The view model receives the detail first; the directory, equipment and accounting
            ' loads that follow all come after it.
            m_setModel.AfterLoadSetDetail(e, cntDeviceDetail)

            m_modelDeviceDetail = e
            StandardDirectoryControl1.LoadDetail()
            LoadEquipmentAndServices()
            LoadAccountManagement()
            ' False because the pending changes have just arrived with this load.
            ShowSyncNowAfterSaveIfNeeded(False)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Set True by SaveAll_AfterSave and consumed once by ShowSyncNowAfterSaveIfNeeded. The sync
    ''' actions clear it after their own save prompt so it does not fire twice.
    ''' </summary>
    Private m_needToShowSyncChanges As Boolean

    ''' <summary>
    ''' The flag is cleared before any check, so a missing permission or an empty change set does
    ''' not bring the prompt back on later loads. needReloadPendingChanges True is used when the
    ''' form closes after a save and no reload will run, so the pending changes are fetched here
    ''' synchronously.
    ''' </summary>
    Private Sub ShowSyncNowAfterSaveIfNeeded(needReloadPendingChanges As Boolean)
        If m_needToShowSyncChanges = False Then
            Exit Sub
        End If
        m_needToShowSyncChanges = False
        Dim switchGuid As Guid = GetSwitchGuid()
        If StandardSyncHelper.CheckSyncPermission(switchGuid, False, False) = False Then
            Exit Sub
        End If

        If needReloadPendingChanges Then

            Dim lm As New ModelState("StandardSetDevice.SELECT.LoadPendingChanges")
            lm.HashTable("GUID") = GuidFieldValue
            If WinController.TransferControl(lm, Me, True) = False Then
                Exit Sub
            End If
            m_setModel.SetPendingChangesFromModel(lm)
        End If

        If m_setModel.ShouldShowSyncForm(switchGuid) = False Then
            Exit Sub

        End If

        SyncNow(False)
    End Sub

    ''' <summary>
    ''' Returns the DTO stored under StandardSetDevice, or Nothing when no model is given.
    ''' </summary>
    Private Function GetSetDTOFromModel(p_modelState As ModelState) As Unique.DTO.Table.StandardSetDevice.DTOBasic
        If p_modelState Is Nothing Then
            Return Nothing
        End If
        Return p_modelState.HashTable("StandardSetDevice")
    End Function

    ''' <summary>
    ''' The buttons and image always get the message; device detail gets it only when
    ''' includeDeviceDetail is True.
    ''' </summary>
    Private Sub SetChildControlException(ex As Exception, includeDeviceDetail As Boolean)
        If includeDeviceDetail Then
            cntDeviceDetail.LoadException = ex
        End If

        m_setModel.ButtonException = ex
        m_setModel.ImageException = ex
    End Sub

    ''' <summary>
    ''' Every child is validated before anything is saved, and the work order is handed to the view
    ''' model before SaveChanges. On success the panes show a loading message ahead of the reload.
    ''' Exceptions are shown to the user and reported as False.
    ''' </summary>
    Public Overrides Function SaveDetails(Optional manageErrorsInternally As Boolean = True, Optional validateData As Boolean = True) As Boolean
        Try
            If Not PrevalidateAllData(True) Then
                Return False
            End If

            m_setModel.WorkOrderGUID = amcDetails.WorkOrderGUID
            If m_setModel.SaveChanges() Then
                SetChildControlException(New Unique.CoreBase.Exceptions.InformationMessageException("Loading ..."), True)
                Return True
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Chains the secondary saves, each receiving the previous result. A failure skips the later
    ''' saves and marks them (m_accountingSaveFailed, SkipLoadIndicator) so the reload keeps their
    ''' unsaved edits. For example, if facilities fails, accounting and equipment return False,
    ''' closing is cancelled, and the record reloads with those loads skipped once. The method
    ''' always returns True.
    ''' </summary>
    Friend Function SaveAll_AfterSave(ByRef closeAfterSave As Boolean) As Boolean
        Dim saveSuccess As Boolean = ManageSaveFacilities()
        saveSuccess = ManageSaveAccounting(saveSuccess)
        saveSuccess = ManageSaveEquipmentServices(saveSuccess)
        If saveSuccess = False Then
            closeAfterSave = False
        End If
        ' When the form stays open, the reload ends in LoadDeviceDetailCompleted, which offers the
        ' sync. When it closes there is no reload, so the pending changes are fetched here
        ' instead.
        If closeAfterSave = False OrElse saveSuccess = False Then
            m_needToShowSyncChanges = True
            LoadDetails(GuidFieldValue)
        ElseIf closeAfterSave Then
            m_needToShowSyncChanges = True
            ShowSyncNowAfterSaveIfNeeded(True)
        End If
        Return True
    End Function

    Private Function ManageSaveFacilities() As Boolean
        ' False is passed to the facilities control's SaveDetails, and a failure leaves
        ' SkipLoadIndicator set so the next facilities load is skipped once.
        Dim success As Boolean = FacilitiesConnectivityControl1.SaveDetails(False)
        If Not success Then
            If Not success Then
                FacilitiesConnectivityControl1.SkipLoadIndicator = True
            End If
        End If
        Return success
    End Function

    ''' <summary>
    ''' UpdateActiveCell runs first so the value still being edited is part of the check. Each child
    ''' is validated only when it has changes, and the first failure stops the check. The view model
    ''' is always validated. Accounting and equipment are not checked here.
    ''' </summary>
    Private Function PrevalidateAllData(showError As Boolean) As Boolean
        amcDetails.UpdateActiveCell()

        If amcDetails.HasChanges Then
            If amcDetails.ValidateAMCData(showError, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") = False Then
                Return False
            End If
        End If


        If FacilitiesConnectivityControl1.HasChanges Then
            If FacilitiesConnectivityControl1.amcDetails.ValidateAMCData(showError, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") = False Then
                Return False
            End If
        End If
        If cntDeviceDetail.HasChanges Then
            If cntDeviceDetail.ValidateData(showError) = False Then
                Return False
            End If
        End If
        If StandardDirectoryControl1.HasChanges Then
            If StandardDirectoryControl1.ValidateData(showError) = False Then
                Return False
            End If
        End If
        If m_setModel.ValidateData() = False Then
            Return False
        End If
        Return True
    End Function

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' After the first save the note manager stops treating the record as new.
        NoteHelper.IsNewRecord = False
        Return MyBase.SaveDetails_AfterSave()
    End Function

    Private m_hadFacilitiesLoad As Boolean
    Private m_accountingSaveFailed As Boolean

    ''' <summary>
    ''' True if the main record or any child pane has unsaved changes; the sync prompts and the
    ''' save-before-continue checks depend on this.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If MyBase.HasChanges Then
                Return True
            End If
            If cntDeviceDetail.HasChanges Then
                Return True
            End If
            If m_setModel.HasChanges Then
                Return True
            End If
            If StandardDirectoryControl1.HasChanges Then
                Return True
            End If
            If FacilitiesConnectivityControl1.HasChanges Then
                Return True
            End If
            If EquipmentServicesHasChanges() Then
                Return True
            End If
            If HasChangesForAccounting() Then
                Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The note manager is disposed and rebuilt on every load so it is always bound to the current
    ''' record and its new-record state.
    ''' </summary>
    Private Property NoteHelper As CAIRS.UIHelper.Note.NoteManager
    Private Sub LoadNotes()
        ObjectHelper.DisposeExistingObject(NoteHelper)
        NoteHelper = New CAIRS.UIHelper.Note.NoteManager(NoteManagerControl1, amcDetails.TableName)
        NoteHelper.LoadNotesAsync(GuidFieldValue, IsNewRecord)
    End Sub

    ''' <summary>
    ''' Any cell edit in the main grid runs a refresh that is not forced; errors are shown instead
    ''' of being raised.
    ''' </summary>
    Private Sub amcStandardSetDevice_GridAfterCellUpdate(e As CellEventArgs) Handles amcStandardSetDevice.GridAfterCellUpdate
        Try
            RefreshChildControlState(False, e)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only to switch or set type edits. The template dropdown is reset, and a selected
    ''' template is kept only when it is the one the view model loaded and that template's set type
    ''' equals the current one. For example, template T loaded with set type S1 is cleared when the
    ''' set type becomes S2 and kept when it returns to S1.
    ''' </summary>
    Private Sub ResetTemplateIfNeeded(e As CellEventArgs)
        Dim templateField As String = StandardSetDevice.Fields.StandardSetTemplateGUID.ToString
        Dim setTypeField As String = StandardSetDevice.Fields.SetTypeGUID.ToString


        Dim needReset As Boolean = False
        Dim changedKey As String = e?.Cell?.Column?.Key
        If String.Equals(changedKey, StandardSetDevice.Fields.SwitchGUID.ToString) Then
            needReset = True
        End If
        If String.Equals(changedKey, setTypeField) Then
            needReset = True
        End If
        If needReset = False Then
            Exit Sub
        End If

        Dim currentTemplate As Guid = GuidHelper.ObjectToGuid(amcStandardSetDevice.CurrentFieldValue(templateField, True, False, False))
        amcStandardSetDevice.ResetDropdown(templateField)
        If currentTemplate = Guid.Empty Then
            Exit Sub
        End If
        Dim currentSetType As Guid = GuidHelper.ObjectToGuid(amcStandardSetDevice.CurrentFieldValue(setTypeField, True, False, False))

        If currentTemplate = m_setModel?.LoadedSetTemplate?.DTO?.GUID AndAlso currentSetType = m_setModel?.LoadedSetTemplate?.DTO?.SetTypeGUID Then
            Exit Sub
        End If
        amcStandardSetDevice.CurrentCellValue(templateField) = DBNull.Value

    End Sub


    ''' <summary>
    ''' These handlers forward focus changes from child panes to the form's shared OnFocusChanged.
    ''' </summary>
    Private Sub cntDeviceDetail_FocusChanged(sender As Object, e As FocusChangedEventArgs) Handles cntDeviceDetail.FocusChanged
        OnFocusChanged(sender, e)
    End Sub
    Private Sub cntDirectory_FocusChanged(sender As Object, e As FocusChangedEventArgs)
        OnFocusChanged(sender, e)
    End Sub
    Private Sub cntFeature_FocusChanged(sender As Object, e As FocusChangedEventArgs)
        OnFocusChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The location is fetched asynchronously, and the result arrives in GetLocationComplete.
    ''' </summary>
    Friend Sub AddGPSLocation()
        GPS.Location.StartGetLocation(AddressOf GetLocationComplete)

    End Sub

    ''' <summary>
    ''' Writes latitude, longitude and elevation into the connectivity record. It does nothing when
    ''' the form has closed, warns when the position is unknown, and warns when connectivity data is
    ''' not yet initialized.
    ''' </summary>
    Private Sub GetLocationComplete(ByVal sender As Object, ByVal e As UpdateLocationEventArgs)
        Try
            If IsDisposed Then
                Exit Sub
            End If
            Dim loc As GPS.Location = e.CurrentLocation
            If loc.IsUnknown Then
                DisplayMessage.Show("This action requires a compatible GPS receiver.  GPS position is not available from this system.")
                Exit Sub
            End If

            If FacilitiesConnectivityControl1.amcDetails.DataInitialized = False Then
                DisplayMessage.Show("Connectivity data is not yet initialized.  Unable to set GPS location.")
                Exit Sub
            End If

            FacilitiesConnectivityControl1.amcDetails.CurrentFieldValue("Latitude", True, False, False) = loc.Latitude
            FacilitiesConnectivityControl1.amcDetails.CurrentFieldValue("Longitude", True, False, False) = loc.Longitude
            FacilitiesConnectivityControl1.amcDetails.CurrentFieldValue("Elevation", True, False, False) = loc.Elevation
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")

        End Try

    End Sub


    ''' <summary>
    ''' Handlers are removed and re-added so repeated loads never stack duplicates.
    ''' SkipLoadIndicator works as a one-shot flag, as it does for facilities.
    ''' </summary>
    Private Sub LoadEquipmentAndServices()
        ManageEventHandlers_EquipmentAndServices(True, True)
        SetSiteGUID(False)
        If cntEquipmentAndServices.SkipLoadIndicator = False Then
            cntEquipmentAndServices.LoadData(Guid.Empty)
        End If
        cntEquipmentAndServices.SkipLoadIndicator = False
    End Sub

    ''' <summary>
    ''' The main record's site is the single source for the facilities, equipment and (outside
    ''' enhanced mode) account management panes; changedByUser reaches only the facilities control.
    ''' </summary>
    Private Sub SetSiteGUID(Optional changedByUser As Boolean = False)
        Dim siteGuid As Guid = GuidHelper.ObjectToGuid(amcStandardSetDevice.CurrentFieldValue(StandardSetDevice.Fields.SiteGUID.ToString, True, False, False))
        FacilitiesConnectivityControl1.RelatedSiteChanged(siteGuid, changedByUser)
        cntEquipmentAndServices.SetSiteGUID(siteGuid)

        If UsingEnhancedCustomerCodes = False Then
            cntAccountManagement.SetSiteGUID(siteGuid)
        End If

    End Sub

    Private Function EquipmentServicesHasChanges() As Boolean
        If cntEquipmentAndServices Is Nothing Then
            Return False
        End If
        Return cntEquipmentAndServices.HasChanges
    End Function

    ''' <summary>
    ''' A failure, whether from an earlier save or from this one, sets m_accountingSaveFailed, which
    ''' makes the next LoadAccountManagement skip its reload so unsaved accounting edits are kept.
    ''' </summary>
    Friend Function ManageSaveAccounting(priorDataSaved As Boolean) As Boolean
        If priorDataSaved = False Then
            m_accountingSaveFailed = True
            Return False
        End If
        If HasChangesForAccounting() = False Then
            Return True
        End If
        Dim isSaveSuccessful As Boolean
        If UsingEnhancedCustomerCodes Then
            isSaveSuccessful = grdCustomerCode.SaveData()
        Else
            isSaveSuccessful = cntAccountManagement.SaveData()
        End If
        If isSaveSuccessful = False Then
            m_accountingSaveFailed = True
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Mirrors ManageSaveAccounting, but marks the failure with SkipLoadIndicator on the equipment
    ''' control instead.
    ''' </summary>
    Friend Function ManageSaveEquipmentServices(priorDataSaved As Boolean) As Boolean
        If priorDataSaved = False Then
            cntEquipmentAndServices.SkipLoadIndicator = True
            Return False
        End If

        If EquipmentServicesHasChanges() = False Then
            Return True
        End If
        Dim success As Boolean = cntEquipmentAndServices.SaveData()
        If success = False Then
            cntEquipmentAndServices.SkipLoadIndicator = True
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Called when the form closes to detach the accounting and equipment handlers.
    ''' </summary>
    Private Sub RemoveEventHandlers()
        ManageEventHandlers_AccountManagement(False, True)
        ManageEventHandlers_EquipmentAndServices(False, True)
    End Sub

    ''' <summary>
    ''' Removing before adding keeps at most one subscription. In Visual Basic, removing a handler
    ''' that was never attached has no effect.
    ''' </summary>
    Private Sub ManageEventHandlers_EquipmentAndServices(addHandlers As Boolean, removeHandlers As Boolean)
        If removeHandlers Then
            RemoveHandler cntEquipmentAndServices.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
        End If
        If addHandlers Then
            AddHandler cntEquipmentAndServices.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
        End If

    End Sub

    ''' <summary>
    ''' The handlers are attached to whichever accounting control matches the current mode; the
    ''' customer code grid also gets the provider of site and organization.
    ''' </summary>
    Private Sub ManageEventHandlers_AccountManagement(addHandlers As Boolean, removeHandlers As Boolean)
        If UsingEnhancedCustomerCodes Then
            If removeHandlers Then
                RemoveHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                RemoveHandler grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
                RemoveHandler grdCustomerCode.ProvideRelatedAccountingData, AddressOf grdCustomerCode_ProvideRelatedAccountingData
            End If
            If addHandlers Then
                AddHandler grdCustomerCode.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                AddHandler grdCustomerCode.AfterCustomerCodeTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
                AddHandler grdCustomerCode.ProvideRelatedAccountingData, AddressOf grdCustomerCode_ProvideRelatedAccountingData
            End If
        Else

            If removeHandlers Then
                RemoveHandler cntAccountManagement.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts
                RemoveHandler cntAccountManagement.AfterAccountManagementTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
            End If
            If addHandlers Then
                AddHandler cntAccountManagement.BeforeLoadCallAccounts, AddressOf BeforeLoadCallAccounts

                AddHandler cntAccountManagement.AfterAccountManagementTargetCellUpdate, AddressOf AccountingControl_AfterTargetCellUpdate
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a failed accounting save the reload is skipped once so the user's edits stay visible,
    ''' and then the flag is cleared so later loads run normally.
    ''' </summary>
    Private Sub LoadAccountManagement()
        ManageEventHandlers_AccountManagement(True, True)

        If m_accountingSaveFailed = False Then
            If UsingEnhancedCustomerCodes Then
                grdCustomerCode.LoadDataAsync()
            Else
                cntAccountManagement.SetPrimaryOption(True)
                cntAccountManagement.WorkOrderInfo = amcDetails.WorkOrderInfo
                cntAccountManagement.AllChargesCaption = "All Charges"
                cntAccountManagement.IncludeAllChargeTypes = True
                SetSiteGUID(False)
                cntAccountManagement.LoadData(BilledAssignmentGUIDInModel)
            End If
        End If
        m_accountingSaveFailed = False
    End Sub

    ''' <summary>
    ''' Gives the customer code grid the site and organization currently set on the main record,
    ''' including unsaved edits.
    ''' </summary>
    Private Sub grdCustomerCode_ProvideRelatedAccountingData(sender As Object, e As BilledAssignmentCustomerCodeManagementControl.RelatedAccountingData)
        e.SiteGuid = GuidHelper.ObjectToGuid(amcDetails.CurrentFieldValue(StandardSetDevice.Fields.SiteGUID.ToString, True, False, False))
        e.OrgGuid = GuidHelper.ObjectToGuid(amcDetails.CurrentFieldValue(StandardSetDevice.Fields.OrganizationGUID.ToString, True, False, False))
    End Sub

    ''' <summary>
    ''' Chooses the account source for the active mode and updates the main record's
    ''' OrganizationGUID from the accounting change.
    ''' </summary>
    Private Sub AccountingControl_AfterTargetCellUpdate(sender As Object, e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs)
        Dim source As AccountSource
        If UsingEnhancedCustomerCodes Then
            source = AccountSource.CustomerCode
        Else
            source = AccountSource.CallAccount
        End If
        Dim orgGuidFieldName As String = StandardSetDevice.Fields.OrganizationGUID.ToString()
        UpdateOrgGuidFromAccountManagementChange(amcDetails, orgGuidFieldName, e, source)
    End Sub

    Private Function HasChangesForAccounting() As Boolean
        If UsingEnhancedCustomerCodes Then
            Return grdCustomerCode.HasChanges
        Else
            Return cntAccountManagement.HasChanges
        End If
    End Function

    ''' <summary>
    ''' Builds the numbers the accounting controls load. The first entry is the set device, labelled
    ''' with its identifier, and one entry follows per button with a directory, where only the first
    ''' directory is primary. For example, buttons with directories 100 and 101 give three entries
    ''' with 100 primary. With no directories, the set device entry becomes primary.
    ''' </summary>
    Private Sub BeforeLoadCallAccounts(sender As Object, e As BeforeLoadCallAccountsEventArgs)
        Dim primaryInfo As New CalledNumberAppearanceInfo()
        primaryInfo.DirectoryNumber = "(Set Device) " & StringManip.ObjectToString(Me(StandardSetDevice.Fields.Set_Device_Identifier.ToString, True, False)).Trim()
        primaryInfo.BilledAssignmentGUID = BilledAssignmentGUIDInModel
        primaryInfo.ItemType = Unique.DTO.Table.BilledAssignment.ItemType.Standard_Set_Device
        e.LstNumbersToLoad.Add(primaryInfo)
        Dim isPrimary As Boolean = True
        For Each btn In m_setModel.ButtonList
            Dim itemDir As DirectoryDataModel = btn?.Data?.Directory
            If itemDir Is Nothing Then
                Continue For
            End If
            Dim cnai As New CalledNumberAppearanceInfo
            cnai.DirectoryNumber = itemDir.DirectoryNumber
            ' A directory without a listing gives Guid.Empty through GetValueOrDefault.
            cnai.NumberPlanListingGuid = (itemDir?.ListingDTO?.GUID).GetValueOrDefault()
            cnai.ItemType = Unique.DTO.Table.BilledAssignment.ItemType.Number
            cnai.IsPrimaryListing = isPrimary
            cnai.ButtonNumber = btn.ButtonNumber
            e.LstNumbersToLoad.Add(cnai)
            isPrimary = False
        Next

        If e.LstNumbersToLoad.Count = 1 Then
            primaryInfo.IsPrimaryListing = True
        End If

    End Sub

    ''' <summary>
    ''' Both panes receive the hosting main form, or Nothing when the parent is not an
    ''' FrmGenericEditMain.
    ''' </summary>
    Private Sub Form_ParentChanged(sender As Object, e As EventArgs) Handles MyBase.ParentChanged
        cntEquipmentAndServices.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
        cntAccountManagement.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
    End Sub

    ''' <summary>
    ''' Same as AccountingControl_AfterTargetCellUpdate, except that outside enhanced mode the
    ''' source is the equipment and service account.
    ''' </summary>
    Private Sub Accounting_AfterTargetCellUpdate(sender As Object, e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs)
        Dim source As AccountSource
        If UsingEnhancedCustomerCodes Then
            source = AccountSource.CustomerCode
        Else
            source = AccountSource.EquipmentAndServiceAccount
        End If
        Dim orgGuidFieldName As String = StandardSetDevice.Fields.OrganizationGUID.ToString()
        UpdateOrgGuidFromAccountManagementChange(amcDetails, orgGuidFieldName, e, source)
    End Sub

    ''' <summary>
    ''' The view model is told the form has closed, and the child control handlers are detached.
    ''' </summary>
    Private Sub FrmStandardSetDetail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        If m_setModel IsNot Nothing Then
            m_setModel.FormClosed = True
        End If
        RemoveEventHandlers()
    End Sub

    ''' <summary>
    ''' Each directory update rebuilds the facilities alternate list, and the initial load is passed
    ''' through as such.
    ''' </summary>
    Private Sub StandardDirectoryControl1_StandardDirectoryUpdated(sender As Object, e As StandardDirectoryUpdatedEventArgs) Handles StandardDirectoryControl1.StandardDirectoryUpdated
        UpdateFacilitiesAlternateAssignmentList(e.IsInitialLoad)
    End Sub

    ''' <summary>
    ''' A change of the active button updates the selection through the non-initial path, which
    ''' requires a prior load.
    ''' </summary>
    Private Sub m_setModel_ActiveButtonChanged(sender As Object, e As Unique.Framework.StandardDirectory.Model.ChangeEventArgs) Handles m_setModel.ActiveButtonChanged
        UpdateFacilitiesAlternateAssignmentList(False)
    End Sub


    ''' <summary>
    ''' Gets the export objects by calling the GetExportObjects_AddObjects function on each base object on this form
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of ExportableBaseObject))
        ' Exports the base objects, then facilities, then the accounting grid for the active mode,
        ' then equipment, notes, device detail and directories, in that order.
        MyBase.GetExportObjects_AddObjects(lstExport)
        FacilitiesConnectivityControl1.GetExportObjects_AddObjects(lstExport)
        If UsingEnhancedCustomerCodes Then
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(grdCustomerCode.grdAccounting, "Accounting"))
        Else
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(cntAccountManagement.grdCallNumberAccountHistory, "Accounting"))
        End If
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(cntEquipmentAndServices.grdEquipmentAndServices, "Equipment and Services"))

        lstExport.Add(NoteHelper.CreateNoteExportObject())
        cntDeviceDetail.GetExportObjects_AddObjects(lstExport, Nothing)
        StandardDirectoryControl1.GetExportObjects_AddObjects(lstExport)

    End Sub
    ''' <summary>
    ''' A new record is only abandoned. For a saved record the user confirms in the pending-change
    ''' dialog, the dialog's choices are copied into the delete request, the request runs
    ''' synchronously, and any resulting process is monitored. False means cancelled or failed.
    ''' </summary>
    Public Overrides Function DeleteRecord() As Boolean

        If IsNewRecord Then
            Return VerifyAbandonNewRecord()
        End If

        Dim deleteModelState = DeleteRecord_BuildModelState()
        If deleteModelState Is Nothing Then
            Return False
        End If

        Dim frm As New FrmPendingChangeDelete
        Main.PositionToMainForm(frm)
        Dim vm = frm.ShowForDeleteNow(m_setModel.GetSyncDeleteSchedule())
        If vm.Result = DeleteDialogResult.Aborted Then
            Return False
        End If
        vm.UpdateDeleteModel(deleteModelState)

        If WinController.TransferControl(deleteModelState, Me, True) = False Then
            Return False
        End If
        SingleServiceMonitor.MonitorProcessIfAny(deleteModelState)
        Return True
    End Function

End Class
