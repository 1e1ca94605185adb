' Edits a station record together with its device record and its list of station addresses,
' keeping the three consistent. After the base form loads the station, the device is loaded
' asynchronously, either as the linked record or as a new insert, and the address grid is loaded
' from the station GUID. Cell-update handlers keep the switch GUID matching on station and device
' and copy names into blank name or MAC fields. Saving runs in a fixed order: device, then
' station, then addresses. Saving is refused until a device load has finished without an
' exception.
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Utilities.StringManip
Imports ModelState = Unique.Utilities.ModelState

Public Class FrmCALTETIXStationDetail
    Inherits FrmGenericEditDetails

#Region " Constructor and Initialization "
    Public Sub New()
        MyBase.New(CType(New Unique.CAIRS.Common.Actions.CALTETIXStation(), IActionBasic), Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' From here on amcDetails and amcRecord refer to the same control, so the base form's load
        ' and save logic and this form's station-side handlers act on one record.
        amcDetails = amcRecord

    End Sub

#End Region


#Region " Additional Properties "
    Private ReadOnly Property UsingEnhancedCustomerCodes() As Boolean
        Get
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property
#End Region

#Region " Device Details "

    ''' <summary>
    ''' GUID the device control produced for an unsaved device. It lets later loads recognise that
    ''' the station still points at that pending record, and it supplies the "(New Device)" dropdown
    ''' entry. It stays Guid.Empty until a new device has been started.
    ''' </summary>
    Private m_newDeviceGuid As Guid
    ''' <summary>
    ''' Cleared at the start of each device load and set only when that load completes without an
    ''' exception.
    ''' </summary>
    Private m_deviceLoaded As Boolean

    Protected Overrides Sub LoadDetailsAsync_LoadStarted(ByVal detailRecordValue As Object, ByVal detailRecordStateKey As String)
        MyBase.LoadDetailsAsync_LoadStarted(detailRecordValue, detailRecordStateKey)
    End Sub

    ''' <summary>
    ''' Both loads start only if the base load succeeds. Each runs asynchronously, so this returns
    ''' before either finishes.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        If MyBase.LoadDetails_AfterLoad(detailRecordGuid) = False Then Return False

        LoadDeviceDetail()

        LoadStationAddressAssocDetail(detailRecordGuid)

        Return True
    End Function

    Private Function GetDeviceGuid() As Guid
        Dim deviceGuidObj As Object = amcDetails.CurrentFieldValue("CALTETIXDeviceGUID", True, False, False)
        Return GuidHelper.ObjectToGuid(deviceGuidObj)
    End Function


    ''' <summary>
    ''' Chooses SELECT for an existing device, or INSERT.BEGIN when the station has no device or
    ''' still points at the pending one. For example, a new station has an empty device GUID, so an
    ''' insert is begun. If the user later reselects "(New Device)", the GUID equals
    ''' m_newDeviceGuid, so another insert is begun instead of selecting a record that does not
    ''' exist yet.
    ''' </summary>
    Private Sub LoadDeviceDetail()
        ' While this is False, SaveDetails refuses to save and the CALTETIXDeviceGUID handler
        ' ignores further changes.
        m_deviceLoaded = False

        Dim deviceGuid As Guid = GetDeviceGuid()

        Dim deviceModelState As New ModelState("CALTETIXDevice.SELECT")
        If deviceGuid = Guid.Empty OrElse deviceGuid = m_newDeviceGuid Then
            deviceModelState.ActionKey = "CALTETIXDevice.INSERT.BEGIN"
        End If
        deviceModelState.HashTable("GUID") = deviceGuid

        WinController.TransferControlAsync(deviceModelState, AddressOf LoadDeviceDetailComplete)
    End Sub

    Private Sub LoadDeviceDetailComplete(ByVal sender As Object, ByVal e As ModelState)
        ' The control is initialised with the result even when it carries an exception. In that
        ' case m_deviceLoaded stays False, so the form cannot save.
        amcDevice.Initialize(e, 0, Nothing)
        If e.Exception IsNot Nothing Then Exit Sub

        Dim deviceGuid As Guid = GetDeviceGuid()
        ' For a new device, the GUID the device control produced is written back to the station.
        ' That keeps CALTETIXDeviceGUID pointing at the record that SaveDetails will insert.
        If deviceGuid = Guid.Empty OrElse deviceGuid = m_newDeviceGuid Then
            Dim defaultDeviceGuid As Guid = GuidHelper.ObjectToGuid(amcDevice.CurrentFieldValue("GUID", True, False, False))

            amcDetails.UpdateReferenceFieldValue("CALTETIXDeviceGUID", defaultDeviceGuid, "(New Device)")
            m_newDeviceGuid = defaultDeviceGuid

            ' The new device takes the station's switch, so the two match before anything is
            ' saved.
            UpdateDeviceSwitchFromStation()
        End If

        ' This is set only after a load finishes without an exception. SaveDetails and the
        ' CALTETIXDeviceGUID handler both depend on it.
        m_deviceLoaded = True

        LoadSetImageAsync()
    End Sub

    Private Function GetCaltetixSetTypeGuid() As Guid
        Dim caltetixSetTypeGuidObj As Object = amcDevice.CurrentFieldValue("CALTETIXSetTypeGUID", True, False, False)
        Return GuidHelper.ObjectToGuid(caltetixSetTypeGuidObj)
    End Function

    Private Sub LoadSetImageAsync()

    End Sub

    ''' <summary>
    ''' Only these four device columns have follow-up work; edits to other columns are ignored here.
    ''' </summary>
    Private Sub amcDevice_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcDevice.GridAfterCellUpdate
        If e.Cell.Column.Key = "SwitchGUID" Then
            UpdateStationSwitchFromDevice()
        ElseIf e.Cell.Column.Key = "CALTETIXSetTypeGUID" Then
            LoadSetImageAsync()
        ElseIf e.Cell.Column.Key = "MAC_Address" Then
            UpdateRelatedNamesAndMacAddress(amcDevice, e.Cell.Column.Key)
        ElseIf e.Cell.Column.Key = "CALTETIX_Device_Name" Then
            UpdateRelatedNamesAndMacAddress(amcDevice, e.Cell.Column.Key)
        End If
    End Sub

    Private Sub amcRecord_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcRecord.GridAfterCellUpdate
        If e.Cell.Column.Key = "CALTETIX_Station_Name" Then
            UpdateRelatedNamesAndMacAddress(amcRecord, e.Cell.Column.Key)
        End If
    End Sub

    ''' <summary>
    ''' A non-empty value in a station name, device name or MAC field is copied into whichever of
    ''' those three fields are still blank. For example, typing "LOBBY1" as the station name with
    ''' device name and MAC empty sets both to "LOBBY1". The source field is already non-empty, so
    ''' it is left unchanged.
    ''' </summary>
    Private Sub UpdateRelatedNamesAndMacAddress(ByVal amcPrimary As AddModifyDisplayControl, ByVal fieldName As String)
        Dim currentData As String = ObjectToString(amcPrimary.CurrentFieldValue(fieldName, True, False, False))
        If String.IsNullOrEmpty(currentData) Then Exit Sub

        UpdateStringIfEmpty(amcRecord, "CALTETIX_Station_Name", currentData)
        UpdateStringIfEmpty(amcDevice, "CALTETIX_Device_Name", currentData)
        UpdateStringIfEmpty(amcDevice, "MAC_Address", currentData)
    End Sub

    ''' <summary>
    ''' The existing value is trimmed before the test, so a whitespace-only field counts as empty
    ''' and is overwritten. Any non-blank value is kept.
    ''' </summary>
    Private Sub UpdateStringIfEmpty(ByVal amcPrimary As AddModifyDisplayControl, ByVal fieldName As String, ByVal newValue As String)
        Dim currentData As String = ObjectToString(amcPrimary.CurrentFieldValue(fieldName, True, False, False)).Trim()
        If String.IsNullOrEmpty(currentData) = False Then Exit Sub

        amcPrimary.CurrentFieldValue(fieldName, True, False, False) = newValue
    End Sub

    Private Sub amcDevice_FocusChanged(ByVal sender As Object, ByVal e As Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs) Handles amcDevice.FocusChanged
        Me.OnFocusChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Without this entry, the dropdown would have no row for the pending GUID that
    ''' LoadDeviceDetailComplete wrote into CALTETIXDeviceGUID. An empty m_newDeviceGuid means no
    ''' new device has been started, so nothing is added.
    ''' </summary>
    Private Sub amcRecord_AfterDropdownLoaded(ByVal sender As Object, ByVal e As AddModifyDisplayControl.AfterDropdownLoadedEventArgs) Handles amcRecord.AfterDropdownLoaded
        If e.ColumnName = "CALTETIXDeviceGUID" Then
            If m_newDeviceGuid = Nothing Then Exit Sub

            Dim tableHelper As New Unique.CAIRS.Common.Schema.Utility.DropdownTableStandard()
            tableHelper.AddToTable(e.DropdownDataTable, m_newDeviceGuid, "(New Device)")
        End If
    End Sub
#End Region

#Region " Station Addresses "
    Private WithEvents m_treeStationAddrAssoc As ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' The previous controller is disposed before a new one is built for the given station, so a
    ''' reload does not leave two controllers attached to the same grid.
    ''' </summary>
    Private Sub LoadStationAddressAssocDetail(ByVal detailRecordGuid As Guid)

        ObjectHelper.DisposeExistingObject(m_treeStationAddrAssoc)

        m_treeStationAddrAssoc = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdStationAddress.UltraGrid, New ControlUtilities.Generic.UniqueActionSet((New Unique.CAIRS.Common.Actions.CALTETIXStationAddress()), Nothing))
        m_treeStationAddrAssoc.UseLoadOnDemand = True
        m_treeStationAddrAssoc.GridHeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti

        m_treeStationAddrAssoc.LoadDataAsync(detailRecordGuid)

        ' The spinner is hidden right after the asynchronous load is started, not when it
        ' completes.
        Me.grdStationAddress.RotatingCircle1.Visible = False
    End Sub

    ''' <summary>
    ''' Sets defaults on each new address row. The row is linked to the current station and takes
    ''' the station's switch when one is set. Do Not Disturb, Owner and Message Waiting start as
    ''' False. The row is marked primary only when the related table's row count is zero at this
    ''' point.
    ''' </summary>
    Private Sub m_treeStationAddrAssoc_AfterRowAdded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeStationAddrAssoc.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound("CALTETIXStationGUID", Me.GuidFieldValue)

        Dim switchGuid As Guid = GetSwitchGuid()
        If switchGuid <> Guid.Empty Then
            e.rowManagerForNewRow.UpdateFieldIfFound("SwitchGUID", switchGuid)
            ' The switch dropdown is marked for refresh so it is rebuilt after the switch value is
            ' assigned.
            m_treeStationAddrAssoc.PrimaryBand.DropdownNeedsRefresh("SwitchGUID", "CALTETIXStationAddressAssoc")
        End If

        Dim assocDataRowCount As Integer = e.rowManagerForNewRow.RelatedDataRow.Table.Rows.Count
        e.rowManagerForNewRow.UpdateFieldIfFound("CALTETIX_Station_Address_Is_Primary_Address", assocDataRowCount = 0)
        e.rowManagerForNewRow.UpdateFieldIfFound("CALTETIX_Station_Address_Do_Not_Disturb", False)
        e.rowManagerForNewRow.UpdateFieldIfFound("CALTETIX_Station_Address_Is_Owner", False)
        e.rowManagerForNewRow.UpdateFieldIfFound("CALTETIX_Station_Address_Message_Waiting", False)
    End Sub

    Private Sub m_treeStationAddrAssoc_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeStationAddrAssoc.DoubleClickRow
        Dim caltetixAddressGuid As Guid = GuidHelper.ObjectToGuid(e.RowManager("CALTETIXAddressGUID"))
        ' A row with no linked address opens nothing.
        If caltetixAddressGuid = Nothing Then Exit Sub

        Dim frm As New FrmCALTETIXAddressMain(Nothing, 0L, Nothing)
        frm.ShowForm(caltetixAddressGuid)
    End Sub
#End Region


    ''' <summary>
    ''' True when the station, the device or the address grid has pending edits.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges = True Then Return True
            If amcDevice.HasChanges = True Then Return True

            If HasChangesStationAddress() = True Then Return True

            Return False
        End Get
    End Property

    ''' <summary>
    ''' A controller that is missing or has not initialised its data counts as having no changes.
    ''' </summary>
    Private Function HasChangesStationAddress() As Boolean
        'If the grid is not setup or the data never initialized
        'then don't evaluate the grid for pending changes.
        If m_treeStationAddrAssoc Is Nothing Then Return False
        If m_treeStationAddrAssoc.IsDataInitialized = False Then Return False

        If m_treeStationAddrAssoc.HasChanges = False Then Return False

        Return True
    End Function

    ''' <summary>
    ''' The device is saved before the station, so the station's CALTETIXDeviceGUID refers to a
    ''' stored record when the base save runs. Addresses are saved last because they carry the
    ''' station GUID. Each step returns False on failure. Steps already saved are not rolled back
    ''' here.
    ''' </summary>
    Public Overrides Function SaveDetails(Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        If m_deviceLoaded = False Then
            DisplayMessage.ShowMessage("Unable to save. Related device record did not load successfully.", MsgBoxStyle.Exclamation, Nothing)
            Return False
        End If

        ' A new device is inserted and its changes accepted. An existing one is updated.
        If amcDevice.IsNewRecord = True Then
            If amcDevice.Save("CALTETIXDevice.INSERT", True, True) = False Then Return False
            amcDevice.AcceptChanges()
        Else
            If amcDevice.Save("CALTETIXDevice.UPDATE", True, True) = False Then Return False
        End If

        If MyBase.SaveDetails(manageErrorsInternally, validateData) = False Then Return False

        If HasChangesStationAddress() = True Then
            If m_treeStationAddrAssoc.SaveData() = False Then Return False
        End If

        Return True
    End Function

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        Return MyBase.SaveDetails_AfterSave()
    End Function


    ''' <summary>
    ''' Handles cell edits on the station record. A device-link change reloads the device detail; a
    ''' switch change is pushed to the device.
    ''' </summary>
    Private Sub FrmCALTETIXStationDetail_GridAfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles MyBase.GridAfterCellUpdate
        Dim fieldName As String = e.Cell.Column.Key

        Dim schemaName As New Unique.DTO.Table.CALTETIXStation.SchemaName()
        If fieldName = schemaName.FnCALTETIXDeviceGUID(False) Then
            ' Any CALTETIXDeviceGUID change that arrives before the current device load completes is
            ' ignored. It does not start another load.
            If m_deviceLoaded = False Then Exit Sub

            LoadDeviceDetail()
        ElseIf fieldName = schemaName.FnSwitchGUID(False) Then
            UpdateDeviceSwitchFromStation()
        End If
    End Sub

    ''' <summary>
    ''' Used both on a station switch edit and after a new device is started.
    ''' </summary>
    Private Sub UpdateDeviceSwitchFromStation()
        'Update the station/device switch fields so they will match.  
        'Even if the SwitchGuid is empty on the device (aka new device) it will update to match the setting for the device to be saved when saved.
        UpdateMatchingSwitchGuid(Me.amcDetails, "SwitchGUID", Me.amcDevice, "SwitchGUID")
    End Sub

    Private Sub UpdateStationSwitchFromDevice()
        UpdateMatchingSwitchGuid(Me.amcDevice, "SwitchGUID", Me.amcDetails, "SwitchGUID")
    End Sub

    Private Function GetSwitchGuid() As Guid
        Dim switchGuidObj As Object = Me.amcDetails.CurrentFieldValue("SwitchGUID", True, False, False)
        Return GuidHelper.ObjectToGuid(switchGuidObj)
    End Function

    ''' <summary>
    ''' Copies a non-empty GUID from the primary field to the other control. Nothing happens if the
    ''' other control has not initialised its data or if the primary value is empty. For example,
    ''' station switch S with the device initialised gives the device SwitchGUID S. Clearing the
    ''' station switch to empty leaves the device's value as it was.
    ''' </summary>
    Private Sub UpdateMatchingSwitchGuid(ByVal amcPrimary As AddModifyDisplayControl, ByVal fnPrimaryGuid As String, ByVal amcOther As AddModifyDisplayControl, ByVal fnOtherGuid As String)
        'Determine if the given control has initialized yet.  
        'It of course couldn't have changed if it's not initialized.  
        'The control's data will be loading at any time, so could be skipping initialized on purpose here.
        If amcOther.DataInitialized = False Then Exit Sub

        Dim fieldValue As Guid = GuidHelper.ObjectToGuid(amcPrimary.CurrentFieldValue(fnPrimaryGuid, True, False, False))
        If fieldValue = Nothing Then Exit Sub

        amcOther.UpdateReferenceFieldValue(fnOtherGuid, fieldValue)
    End Sub
End Class
