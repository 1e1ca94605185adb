' Adds the port-management and checkbox-setting logic to a WinForms user control that shows
' facility connectivity. Before the port-management window opens,
' SaveIfNeededBeforeManagePortConnection may ask the user to save pending changes. When that
' window closes, its handler detaches itself and reloads the current record if nothing is unsaved.
' Both reload paths go through ReloadFromRelatedDataViewModelState, which reads the assignment
' type and GUID from RelatedDataViewModelState and starts an async load. The "include total paths"
' checkbox is restored from, and saved to, a boolean setting keyed by the checkbox's name, and a
' flag stops the save and reload while it is being restored.
Imports System.ComponentModel
Imports Unique.CAIRS.WPF.Areas.Facilities.Connectivity
Imports Unique.Utilities
Imports Unique.DTO.View.Connectivity

Partial Public Class FacilitiesConnectivityControl : Inherits System.Windows.Forms.UserControl

    Public DataViewModel As MultipleConnectivityViewModel
    ' The following is used to track when the "Save Changes" dialog
    ' has been canceled in pre-SiteBuilding cases.  As this is the case
    ' we want to handle reloads on the control to reflect the user 
    ' policy when dealing with this change.
    Dim RelatedDataViewModelState As ModelState

    ''' <summary>
    ''' Set only while InitChkNearestBuildingIncludeTotalPaths assigns Checked, so the
    ''' CheckedChanged handler does not reload and re-save the value it just loaded.
    ''' </summary>
    Private m_inInitChkNearestBuildingIncludeTotalPaths As Boolean


    ''' <summary>
    ''' Returns True only when the helper's table has rows, the details control reports changes, and
    ''' the first row has a jack, building GUID, floor and room. CurrentRow is moved to the first
    ''' row before any field check, so it stays moved even when the result is False.
    ''' </summary>
    Private Function IsDedicatedPlantDataFilled(ByVal hlpCurrent As Unique.CAIRS.Common.Helpers.Facilities.Connectivity) As Boolean
        If Not ADOMod.IsDataTableWithRows(hlpCurrent.Table) Then Return False
        hlpCurrent.CurrentRow = hlpCurrent.Table.Rows(0)

        If Not amcDetails.HasChanges Then Return False

        If hlpCurrent.Jack = String.Empty Then Return False

        If hlpCurrent.BuildingGUID = Guid.Empty Then Return False

        If hlpCurrent.Floor = String.Empty Then Return False

        If hlpCurrent.Room = String.Empty Then Return False
        Return True

    End Function

    Friend WithEvents amcDetails As AddModifyDisplayControl
    Friend WithEvents chkNearestBuildingIncludeTotalPaths As System.Windows.Forms.CheckBox


    Private Sub chkNearestBuildingIncludeTotalPaths_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNearestBuildingIncludeTotalPaths.CheckedChanged
        If m_inInitChkNearestBuildingIncludeTotalPaths Then Exit Sub

        LoadNearestBuilding(True)

        ' The key is the checkbox's Name, the same key InitChkNearestBuildingIncludeTotalPaths
        ' reads, so the two must keep using the same key.
        Using setMgr As New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
            setMgr.SaveSetting(Me.chkNearestBuildingIncludeTotalPaths.Name, chkNearestBuildingIncludeTotalPaths.Checked)
        End Using
    End Sub

    Private Sub InitChkNearestBuildingIncludeTotalPaths()
        Try
            m_inInitChkNearestBuildingIncludeTotalPaths = True
            Using setMgr As New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
                Me.chkNearestBuildingIncludeTotalPaths.Checked = setMgr.LoadSetting(Me.chkNearestBuildingIncludeTotalPaths.Name)
            End Using
        Finally
            ' Clearing the flag in Finally matters: if loading the setting threw and the flag
            ' stayed set, every later user click on the checkbox would be ignored.
            m_inInitChkNearestBuildingIncludeTotalPaths = False
        End Try
    End Sub

    Private Sub FacilitiesConnectivityControl_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed

    End Sub

    Private Class BuildingSelectionInfo
        Public ShouldUpdateDropdown As Boolean
        Public SiteCell As Infragistics.Win.UltraWinGrid.UltraGridCell
        Public BuildingCell As Infragistics.Win.UltraWinGrid.UltraGridCell
        Public TerminalCell As Infragistics.Win.UltraWinGrid.UltraGridCell
    End Class

    ''' <summary>
    ''' Passes the GUID of the port about to change, and a handler can set Cancel. PortGuid is
    ''' hidden from the designer and the property grid.
    ''' </summary>
    Friend Class BeforePortChangedEventArgs : Inherits EventArgs

        Private m_portGuid As Guid
        Public Cancel As Boolean

        Public Sub New(p_portGuid As Guid)
            m_portGuid = p_portGuid
        End Sub

        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        <Browsable(False)>
        Public ReadOnly Property PortGuid As Guid
            Get
                Return m_portGuid
            End Get
        End Property
    End Class
    Friend Delegate Sub BeforePortChangedEventHandler(sender As Object, e As FacilitiesConnectivityControl.BeforePortChangedEventArgs)
    Public Delegate Sub LoadFacilitiesCompletedEventHandler(sender As Object, e As AfterFacilitiesLoadedEventArgs)

    Private Sub btnManagePorts_Click(sender As Object, e As EventArgs) Handles btnManagePorts.Click

        ' The DTO is taken from the primary row before any save, so it shows the row as it was
        ' when the button was clicked.
        Dim record = Unique.CoreBase.DTO.Transfer.From.DataRow(Of DTOBasic)(amcDetails.PrimaryDataRow)

        ' False means the user canceled the prompt or the save failed, so the window is not
        ' opened.
        If Not SaveIfNeededBeforeManagePortConnection() Then Exit Sub

        ' The closing handler is passed so this control can reload the record once the window
        ' closes.
        FrmNetworkDeviceMenu.ShowManagePortConnections(AddressOf FrmManageNetworkConnection_Closing, record)

    End Sub
    ''' <summary>
    ''' Returns True without asking for a new record, or when no view model or model state is
    ''' loaded. When there are changes: Cancel gives False, No gives True without saving, and Yes
    ''' saves and then reloads, giving False if the save fails.
    ''' </summary>
    Private Function SaveIfNeededBeforeManagePortConnection() As Boolean

        If amcDetails.IsNewRecord Then
            Return True
        End If

        If DataViewModel Is Nothing Then
            Return True
        End If

        If RelatedDataViewModelState Is Nothing Then
            Return True
        End If

        ' We need to ask if we should save the state if there are active changes.
        ' The user can cancel to not manage ports.
        If Me.DataViewModel.HasChanges OrElse Me.HasChanges Then

            Dim result As MsgBoxResult = MsgBox("Connectivity should be saved before proceeding.  Save now?", MsgBoxStyle.YesNoCancel)
            If result = MsgBoxResult.Cancel Then
                Return False
            End If


            If result = MsgBoxResult.Yes Then
                If Not SaveDetails(False) Then
                    Return False
                End If

                ' Ensure that we reload current record to sync the CAIRS.Common.Helpers.Facilities.Connectivity.
                Me.ReloadFromRelatedDataViewModelState()
            End If

        End If
        Return True

    End Function
    Private Sub FrmManageNetworkConnection_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)

        ' The window can outlive the control, so once the control is disposed the close is
        ' ignored.
        If Me.IsDisposed = True Then
            Exit Sub
        End If

        Dim wnd As System.Windows.Window = TryCast(sender, System.Windows.Window)
        ' Detaching here means each open window reloads this control at most once.
        RemoveHandler wnd.Closing, AddressOf Me.FrmManageNetworkConnection_Closing

        If amcDetails.IsNewRecord Then
            Exit Sub
        End If

        If DataViewModel Is Nothing Then
            Exit Sub
        End If

        If RelatedDataViewModelState Is Nothing Then
            Exit Sub
        End If

        ' No need to reload if there were changes 
        ' since we just saved the data.
        If Me.DataViewModel.HasChanges = False AndAlso HasChanges = False Then
            ' ensure record is reloaded after building changed
            Me.ReloadFromRelatedDataViewModelState()
        End If
    End Sub
    Private Sub ReloadFromRelatedDataViewModelState()


        If RelatedDataViewModelState Is Nothing Then
            Exit Sub
        End If

        ' The LoadCompleted event will reset the value of the RelatedDataViewModelState 
        ' when it is reloaded so store these values for reload purposes.
        Dim assignmentType = StringManip.ObjectToString(RelatedDataViewModelState.HashTable("AssignmentType"))
        Dim recGuid As Guid = GuidHelper.ObjectToGuid(RelatedDataViewModelState.HashTable("GUID"))

        ' Reload equipment to ensure port names are not showing old name.
        Me.LoadByRecordGuidAsync(recGuid, assignmentType, True)

    End Sub

End Class

''' <summary>
''' Reports the result of a facilities load: whether it was the initial load, whether it succeeded,
''' and which model state was loaded.
''' </summary>
Public Class AfterFacilitiesLoadedEventArgs : Inherits EventArgs
    Public InitialLoad As Boolean
    Public Success As Boolean
    Public ModelLoaded As ModelState
End Class
