Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinToolbars

''' <summary>
''' Edit form for one connection path. It has a General view, a Connectivity view and a Launch
''' ribbon group. The Launch buttons stay disabled until SetLaunchRibbonAssignment decides which of
''' them apply.
''' </summary>
Public Class Frm_ConnectionPathDetailsMain
    Inherits FrmGenericEditMain

    'Required by the Windows Form Designer (its Dispose disposes it).
    Private components As System.ComponentModel.IContainer
    Private m_frmTerminalAppearances As FrmTab_TerminalAppearances
    Private m_frmConnectivity As FrmCrossConnect
    Private m_launchAssnType As Schema.View.AssignmentList.AssignmentType
    Private m_launchRecordGuid As Guid

    Private m_enableLaunchCableButton As Boolean
    Private m_launchCableRecord As Guid

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewConnectivity As String = "ViewConnectivity"
        Public Const LaunchGroup As String = "Launch"
        Public Const LaunchCircuit As String = "LaunchCircuit"
        Public Const LaunchSetDevice As String = "LaunchSetDevice"
        Public Const LaunchCable As String = "LaunchCable"
        Public Const LaunchCiscoDevice As String = "LaunchCiscoDevice"
        Public Const LaunchAS5300Device As String = "LaunchAS5300Device"
    End Class

    Public Sub New(p_callBack As FrmGenericEditMain.Callback, Optional enableCable As Boolean = False)

        MyBase.New(p_callBack, "ConnectionPath.INSERT.BEGIN", "ConnectionPath.INSERT", "ConnectionPath.SELECT", "ConnectionPath.UPDATE", Nothing, GetSettings())

        ' This call is required by the designer.
        InitializeComponent()

        ' The flag is only stored here. The Connection button is enabled in
        ' SetLaunchRibbonAssignment, so it stays off until that method is called.
        m_enableLaunchCableButton = enableCable

    End Sub

    ''' <summary>
    ''' Shared because it is evaluated inside the MyBase.New arguments, where no instance members
    ''' can be used yet.
    ''' </summary>
    Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim ts As New ControlUtilities.UltraToolbar.ToolHelper("Connection Path", Nothing)

        ts.HideDefaultDeleteAction = True
        ts.HideDefaultSaveAndNewAction = True

        '====================
        'View Tools
        '====================

        'Show Group Buttons
        ts.BeginNewGroup()

        ts.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Connections_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ts.AddStateButtonTool(CustomKeys.ViewConnectivity, "Connectivity", My.Resources.Images.Connections_configuration_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        FrmGenericEditMain.AddHistoryStateButtonTool(ts)

        ts.FinishNewGroup("Show", "Show", False)

        '====================
        'Launch Tools (For linked forms)
        '====================

        'Show Group Buttons
        ts.BeginNewGroup()

        'Members added to the group here will appear in the ribbon bar in the group 'Launch'. 
        ts.AddButtonTool(CustomKeys.LaunchSetDevice, "Set Device", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        ts.AddButtonTool(CustomKeys.LaunchCircuit, "Circuit", My.Resources.Images.Circuit_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        ts.AddButtonTool(CustomKeys.LaunchCable, "Connection", My.Resources.Images.Connections_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        ts.AddButtonTool(CustomKeys.LaunchCiscoDevice, "Cisco Device", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        ts.AddButtonTool(CustomKeys.LaunchAS5300Device, "AS5300 Device", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        ts.FinishNewGroup(CustomKeys.LaunchGroup, "Launch", False)

        'Calls into FrmGenericEditMain to add the file attachment tools to the ribbon bar
        AddFileAttachmentsGroup(ts, New Actions.ConnectionPath())

        Return ts

    End Function

    ''' <summary>
    ''' Any key not listed here goes to the base class, which handles the history and file
    ''' attachment buttons.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        'This method was added to address CR-05882
        'It could be consolidated with ManageRIbbonToolClick if we wanted to.
        Select Case e.Tool.Key

            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
            Case CustomKeys.ViewConnectivity
                ShowConnectivity()
            Case CustomKeys.LaunchCable
                LaunchCable()
            Case CustomKeys.LaunchCircuit
                LaunchCircuit()
            Case CustomKeys.LaunchSetDevice
                LaunchSetDevice()
            Case CustomKeys.LaunchCiscoDevice
                LaunchCiscoDevice()
            Case CustomKeys.LaunchAS5300Device
                LaunchAS5300Device()
            Case Else 'ManageHistoryFileActions may have handled this button click.
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub

    ''' <summary>
    ''' The connectivity sub form is built once and reused afterwards. If loading fails, it is
    ''' disposed and set back to Nothing so the next click tries again, and the details view is
    ''' shown in its place.
    ''' </summary>
    Public Sub ShowConnectivity()
        'ensures when connectivity button clicked with no record already saved, will show details view rather than popup message
        If m_frmConnectivity Is Nothing Then
            m_frmConnectivity = New FrmCrossConnect()
            m_frmConnectivity.MdiParent = Me
            If Not m_frmConnectivity.LoadDetails(m_frmDetails.GuidFieldValue, "Connectivity.SELECT.ByPath") Then
                m_frmConnectivity.Dispose()
                m_frmConnectivity = Nothing
                ShowDetailsAltFormFailed()
                Exit Sub
            End If
        End If
        ShowSubForm(m_frmConnectivity)
    End Sub

    ''' <summary>
    ''' Details are saved first. If that fails, the method returns before connectivity is saved and
    ''' before InitCallBack runs.
    ''' </summary>
    Friend Overrides Function SaveAll(closeAfterSave As Boolean) As Boolean

        'call save data of each visible tab
        If m_frmDetails.HasChanges Then
            If Not m_frmDetails.SaveDetails(True, True) Then
                Return False
            End If
        End If

        'Only save data if the form has been defined and it is visible
        Dim failure As Boolean = False
        'the save result will come from the form that fails
        If Not m_frmConnectivity Is Nothing Then
            ' Connectivity is saved only if its sub form was opened at least once during this
            ' session.
            If Not m_frmConnectivity.SaveData() Then failure = True
        End If

        'Set callback to nothing to avoid multiple calls to the base window in MDI
        InitCallBack()

        'Only return success if all tabs returned success
        If Not failure Then
            ' The form closes only when every save succeeded.
            If closeAfterSave Then
                Me.Close()
            End If
            Return True
        Else
            Return False
        End If

    End Function

#Region "Launch Forms"

    Private Sub LaunchCable()
        'CAIRS-35 Connection Max
        LaunchCable(LaunchGetCableGuid())
    End Sub

    Private Sub LaunchCircuit()

        LaunchCircuit(LaunchGetRelatedRecordGuid())

    End Sub

    ''' <summary>
    ''' Each call opens a new connection group form with no callback, so nothing here is refreshed
    ''' when that form saves.
    ''' </summary>
    Public Sub LaunchCable(recordGuid As Guid)
        Dim CableMain As New FrmConnectionGroupMain(Nothing, m_Toolbar.SettingsToolHelper.FormDisplayOptions, Nothing)
        CableMain.ShowForm(recordGuid)
    End Sub

    Public Sub LaunchCircuit(recordGuid As Guid)


        Dim circuitMain As New Frm_SettingsCircuitMain(Nothing, m_Toolbar.SettingsToolHelper.FormDisplayOptions, Nothing)
        circuitMain.ShowForm(recordGuid)

    End Sub


    Private Sub LaunchSetDevice()

        ' get setManagement record needed to display set
        LaunchSetDevice(LaunchGetRelatedRecordGuid())

    End Sub

    ''' <summary>
    ''' Only the first row of the first table is read, so an empty result throws here. The hunt
    ''' group flag is checked before the speed dial flag, so a row with both flags set opens as a
    ''' hunt group. IsUseAsConfig is read only for hunt groups.
    ''' </summary>
    Public Sub LaunchSetDevice(recordGuid As Guid)

        'added 5/19/2016 to display the correct form
        Dim dataSet As DataSet = GetSetManagementRecord(recordGuid)
        Dim setMgmtTable As DataTable = dataSet.Tables(0)

        'proper set type transfers to details call
        'proper set type determined here from bool column
        Dim [cType] As Schema.SetManagementDerived.ConfigurationType
        Dim aSet As ActionSetBase
        If CBool(setMgmtTable.Rows(0)(Schema.View.SetManagement.Fields.IsHuntGroup.ToString)) Then
            If CBool(setMgmtTable.Rows(0)(Schema.View.SetManagement.Fields.IsUseAsConfig.ToString)) Then
                [cType] = Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary
            Else
                [cType] = Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary
            End If
            aSet = New ActionSetBase(New Actions.MultilineHuntGroupManagment)
        ElseIf CBool(setMgmtTable.Rows(0)(Schema.View.SetManagement.Fields.IsSpeedDialGroup.ToString)) Then
            [cType] = Schema.SetManagementDerived.ConfigurationType.SpeedDialGroup
            aSet = New ActionSetBase(New Actions.SpeedDialGroupManagement)
        Else
            [cType] = Schema.SetManagementDerived.ConfigurationType.ConfiguredSet
            aSet = New ActionSetBase(New Actions.ConfiguredSetDevice)
        End If

        Dim switchGuid As Guid
        Dim switchType As Unique.DTO.Table.Switch.SwitchType
        ' When SwitchGuid is DBNull, switchGuid stays Guid.Empty, switchType keeps its default
        ' value, and no switch type lookup is made.
        If Not setMgmtTable.Rows(0)(Schema.View.SetManagement.Fields.SwitchGuid.ToString) Is System.DBNull.Value Then
            switchGuid = CType(setMgmtTable.Rows(0)(Schema.View.SetManagement.Fields.SwitchGuid.ToString), Guid)
            switchType = GetSwitchType(switchGuid)
        End If
        Dim setMgmtMainForm As New FrmSetManagementNew(Nothing, aSet, switchGuid, switchType, [cType], False)
        setMgmtMainForm.ShowForm(recordGuid)

    End Sub

    Private Sub LaunchCiscoDevice()
        LaunchCiscoDevice(LaunchGetRelatedRecordGuid)
    End Sub

    Public Sub LaunchCiscoDevice(recordGuid As Guid)
        Dim ciscoDeviceMain As New FrmCiscoPhoneMain(Nothing, Nothing, Nothing)
        ciscoDeviceMain.ShowForm(recordGuid)
    End Sub

    Private Sub LaunchAS5300Device()
        LaunchAS5300Device(LaunchGetRelatedRecordGuid)
    End Sub

    Public Sub LaunchAS5300Device(recordGuid As Guid)
        Dim as5300Main As New FrmAS5300Main(Nothing, Nothing, Nothing)
        as5300Main.ShowForm(recordGuid)
    End Sub

    Private Function GetSwitchType(switchGuid As Guid) As Unique.DTO.Table.Switch.SwitchType

        'Build Model
        Dim modState As ModelState = New ModelState("Switch.LIST.GetMySwitchType")
        modState.HashTable("GUID") = switchGuid

        'Transfer Data
        WinController.TransferControl(modState)

        'Load Data in Table
        Return CType(modState.HashTable("SwitchType"), Unique.DTO.Table.Switch.SwitchType)

    End Function

    Private Function GetSetManagementRecord(setMainGuid As Guid) As DataSet

        'Table Data
        Dim modState As ModelState = New ModelState("SetManagement.SELECT.WorkOrder")
        modState.HashTable.Add("GUID", setMainGuid)

        'Transfer Data
        Try
            WinController.TransferControl(modState)
        Catch ex As Exception
            ' Any transfer failure is rethrown as a general Exception, with the original kept as
            ' the inner exception.
            Throw New Exception("Failed to load: ", ex)
        End Try

        'Load Data in Table
        Return CType(modState.HashTable.Item("DataSet"), DataSet)

    End Function

    ''' <summary>
    ''' Returns Guid.Empty until SetLaunchRibbonAssignment has stored a record.
    ''' </summary>
    Private Function LaunchGetRelatedRecordGuid() As Guid

        Return m_launchRecordGuid

    End Function

    Private Function LaunchGetCableGuid() As Guid
        Return m_launchCableRecord
    End Function

#End Region

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmConnectionPathDetails(m_deleteFunction, Me)
    End Function

    Protected Overrides Sub UpdatingFormCaption(e As FrmGenericEditDetails.UpdateFormCaptionEventArgs)

        ' Or rather than OrElse, so both caption updates always run. Switching to OrElse would
        ' skip the PathName update whenever PathUsage returns True.
        If e.UpdateCaptionByColumnName(Schema.ConnectionPath.Fields.PathUsage.ToString, False, False) Or _
            e.UpdateCaptionByColumnName(Schema.ConnectionPath.Fields.PathName.ToString, True, True) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' All Launch buttons are disabled first. Then at most one is enabled, chosen by assignment
    ''' type. An empty recordGuid, or an assignment type not listed, leaves them all disabled.
    ''' </summary>
    Friend Sub SetLaunchRibbonAssignment(assnType As Schema.View.AssignmentList.AssignmentType, recordGuid As Guid, Optional cableGuid As Guid = Nothing)

        'set variables to be used by launch buttons
        m_launchAssnType = assnType
        m_launchRecordGuid = recordGuid

        'setup launch buttons according to assignmemt type
        EnableRibbonActionsByGroup(CustomKeys.LaunchGroup, False)

        If Not recordGuid = Guid.Empty Then
            Select Case assnType
                Case Schema.View.AssignmentList.AssignmentType.Circuit
                    EnableToolItemInGroup(CustomKeys.LaunchGroup, CustomKeys.LaunchCircuit, True)
                Case Schema.View.AssignmentList.AssignmentType.Set_Device
                    EnableToolItemInGroup(CustomKeys.LaunchGroup, CustomKeys.LaunchSetDevice, True)
                Case Schema.View.AssignmentList.AssignmentType.Cisco_Device
                    EnableToolItemInGroup(CustomKeys.LaunchGroup, CustomKeys.LaunchCiscoDevice, True)
                Case Schema.View.AssignmentList.AssignmentType.AS5300_Device
                    EnableToolItemInGroup(CustomKeys.LaunchGroup, CustomKeys.LaunchAS5300Device, True)
            End Select
        End If

        ' For a Guid, Nothing is Guid.Empty. An empty cableGuid leaves the previously stored cable
        ' record in place.
        If Not cableGuid = Nothing Then
            'If the link row is part of a connection, set the Launch Cable Button
            m_launchCableRecord = cableGuid
        End If

        'If the Launch Cable button is enabled, then set it

        If m_enableLaunchCableButton Then
            ' Enabled by the constructor flag alone, whether or not a cable record was stored.
            EnableToolItemInGroup(CustomKeys.LaunchGroup, CustomKeys.LaunchCable, True)
        End If

    End Sub

End Class
