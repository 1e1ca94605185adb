' Drives the switch synchronisation window for one switch: it builds a ribbon of schedule, log and
' per-item sync tools, then routes each tool click to a handler that sends a named ModelState
' request through WinController or shows a results list. The results list and the schedule form
' are MDI children held in two fields, and a new one is built each time it is shown after the
' previous one is disposed. ShowForm_LoadData must run first, because it stores the switch GUID
' and switch type that every later request reads. The last tool click is kept so RefreshForm can
' repeat or redirect it.
Option Explicit On

Imports Unique.Utilities

Public Class Frm_SettingsSwitchSyncMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Tool keys for the ribbon; ManageCustomActions matches e.Tool.Key against these exact
    ''' strings, so a key must be the same here, in GetSettings and in the handler's Case list.
    ''' </summary>
    Private Class CustomKeys
        Public Const HuntGroupOutOfSync As String = "HuntGroupOutOfSync"
        Public Const ViewHuntGroup As String = "ViewHuntGroup"
        Public Const HuntGroupImportAll As String = "HuntGroupImportAll"
        Public Const HuntGroupInSync As String = "HuntGroupInSync"
        Public Const GetSwitchHuntGroup As String = "GetSwitchHuntGroup"

        Public Const KeyFeatureOutOfSync As String = "KeyFeatureOutOfSync"
        Public Const ViewKeyFeature As String = "ViewKeyFeature"
        Public Const KeyFeatureImportAll As String = "KeyFeatureImportAll"
        Public Const KeyFeatureInSync As String = "KeyFeatureInSync"
        Public Const GetSwitchKeyFeatures As String = "GetSwitchKeyFeatures"
        Public Const UpdateCurrentConfSets As String = "UpdateCurrentConfSets"

        Public Const PortOutOfSync As String = "PortOutOfSync"
        Public Const ViewPort As String = "ViewPort"
        Public Const PortImportAll As String = "PortImportAll"
        Public Const PortInSync As String = "PortInSync"
        Public Const GetSwitchPorts As String = "GetSwitchPorts"

        Public Const SetDeviceOutOfSync As String = "SetDeviceOutOfSync"
        Public Const ViewSetDevice As String = "ViewSetDevice"
        Public Const SetDeviceImportAll As String = "SetDeviceImportAll"
        Public Const SetDeviceInSync As String = "SetDeviceInSync"
        Public Const GetSwitchSetDevice As String = "GetSwitchSetDevice"

        Public Const SwitchSyncLog As String = "SwitchSyncLog"
        Public Const DeleteSwitchSyncLog As String = "DeleteSwitchSyncLog"
        Public Const ImportLog As String = "ImportLog"
        Public Const SyncRecurrence As String = "SyncRecurrence"
        Public Const SyncSaveSchedule As String = "SyncSaveSchedule"
        Public Const SyncDeleteSchedule As String = "SyncDeleteSchedule"
    End Class

    ''' <summary>
    ''' Group keys and captions passed to FinishNewGroup and later to
    ''' ToolHelper.EnableRibbonActionsByGroup, so a group is found again by this same text.
    ''' </summary>
    Private Class CustomGroup
        Public Const SyncSchedule As String = "Schedule"
        Public Const SyncLogs As String = "Sync Logs"
        Public Const SetDeviceSync As String = "Set Device Sync"
        Public Const PortSync As String = "Port Sync"
        Public Const KeyFeatureSync As String = "FKM Sync"
        Public Const HuntGroupSync As String = "Hunt Group Sync"

        Public Const ImportSetDeviceSync As String = "Import"

    End Class

    ' ___ Fields ________________________________________________________________________________
    Private m_frmSyncRecurrence As Frm_SwitchSyncRecurrence
    ''' <summary>
    ''' The list form now on screen; it is replaced whenever ShowSyncResultsForm or ShowSyncSchedule
    ''' runs, so at most one list exists at a time.
    ''' </summary>
    Private m_frmCustomDetails As FrmSettingSwitchSyncDetails
    ''' <summary>
    ''' Set only in SendSyncRequests from the code passed by each Get Switch tool: 100 ports, 101
    ''' FKM, 102 set devices, 103 hunt groups.
    ''' </summary>
    Private m_SyncType As Byte
    ''' <summary>
    ''' Holds the SwitchType value read in ShowForm_LoadData; the import handlers compare it with
    ''' EWSD before sending anything.
    ''' </summary>
    Private m_SwitchType As Byte
    ''' <summary>
    ''' Set once from the record GUID in ShowForm_LoadData and sent as "SwitchGUID" with every
    ''' request and list load.
    ''' </summary>
    Private m_SwitchGUID As Guid
    ''' <summary>
    ''' Together with m_e, records the last tool click after ManageCustomActions has run it;
    ''' RefreshForm reads both and does nothing while this is still Nothing.
    ''' </summary>
    Private m_sender As [Object]
    Private m_e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs

    ''' <summary>
    ''' Resets the ribbon to its idle state by calling ToolHelper with False for the log group, each
    ''' of the four out-of-sync popups and the schedule group. When a popup key is passed, that one
    ''' popup is then called again with True and its View key, so only the list now shown gets its
    ''' popup back.
    ''' </summary>
    Private Sub EnableImportAllActions(Optional ByVal SingleItemToEnable As String = "")
        ToolHelper.EnableRibbonActionsByGroup(CustomGroup.SyncLogs, False, CustomKeys.SwitchSyncLog, CustomKeys.ImportLog)
        ToolHelper.EnableRibbonActionsByGroup(CustomKeys.PortOutOfSync, False, CustomKeys.ViewPort)
        ToolHelper.EnableRibbonActionsByGroup(CustomKeys.KeyFeatureOutOfSync, False, CustomKeys.ViewKeyFeature)
        ToolHelper.EnableRibbonActionsByGroup(CustomKeys.SetDeviceOutOfSync, False, CustomKeys.ViewSetDevice)
        ToolHelper.EnableRibbonActionsByGroup(CustomKeys.HuntGroupOutOfSync, False, CustomKeys.ViewHuntGroup)
        ToolHelper.EnableRibbonActionsByGroup(CustomGroup.SyncSchedule, False, CustomKeys.SyncRecurrence)

        ' An empty string, the default, skips re-enabling, which is how the constructor,
        ' ShowSyncSchedule and SendSyncRequests leave every popup in the reset state; a key that
        ' matches none of the four branches does the same.
        If SingleItemToEnable > "" Then
            If SingleItemToEnable = CustomKeys.PortOutOfSync Then
                ToolHelper.EnableRibbonActionsByGroup(SingleItemToEnable, True, CustomKeys.ViewPort)
            ElseIf SingleItemToEnable = CustomKeys.KeyFeatureOutOfSync Then
                ToolHelper.EnableRibbonActionsByGroup(SingleItemToEnable, True, CustomKeys.ViewKeyFeature)
            ElseIf SingleItemToEnable = CustomKeys.SetDeviceOutOfSync Then
                ToolHelper.EnableRibbonActionsByGroup(SingleItemToEnable, True, CustomKeys.ViewSetDevice)
            ElseIf SingleItemToEnable = CustomKeys.HuntGroupOutOfSync Then
                ToolHelper.EnableRibbonActionsByGroup(SingleItemToEnable, True, CustomKeys.ViewHuntGroup)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Public so the schedule form can set the schedule tools: True after a save and False after a
    ''' removal.
    ''' </summary>
    Public Sub EnableImportAllActions_Schedule(ByVal enableScheduleRemove As Boolean)
        If enableScheduleRemove Then
            ToolHelper.EnableRibbonActionsByGroup(CustomGroup.SyncSchedule, True, CustomKeys.SyncSaveSchedule)
        Else
            ToolHelper.EnableRibbonActionsByGroup(CustomGroup.SyncSchedule, False, CustomKeys.SyncRecurrence)
        End If

        ' Runs on both branches, so Delete Schedule is enabled after a save and also after a
        ' removal.
        ToolHelper.EnableRibbonActionsByGroup(CustomGroup.SyncSchedule, True, CustomKeys.SyncDeleteSchedule)
    End Sub

    ''' <summary>
    ''' Shared because it is evaluated inside the MyBase.New argument list, before any instance
    ''' member may be used. It returns the toolbar description the base form is built with, with the
    ''' default save-and-close, save-and-new and delete actions hidden.
    ''' </summary>
    Private Shared Function GetSettings(ByVal switchType As Unique.DTO.Table.Switch.SwitchType) As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper("Switch Sync", 0)
        helper.HideDefaultSaveAndCloseAction = True
        helper.HideDefaultSaveAndNewAction = True
        helper.HideDefaultDeleteAction = True

        ' Only EWSD gets tools; each of the four sync groups is built the same way: a segmented
        ' "Out of Sync" popup, an In Sync and a Get Switch state button, then View and Import All
        ' items added to the popup after its group is finished.
        Select Case switchType
            Case Unique.DTO.Table.Switch.SwitchType.EWSD
                ' ------------------------------------------------------------------------
                ' Schedule
                ' ------------------------------------------------------------------------
                helper.BeginNewGroup()
                helper.AddStateButtonTool(CustomKeys.SyncRecurrence, "Sync Schedule", My.Resources.Images.Sync_Schedule_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.AddStateButtonTool(CustomKeys.SyncSaveSchedule, "Save Schedule", My.Resources.Images.Save_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.AddStateButtonTool(CustomKeys.SyncDeleteSchedule, "Delete Schedule", My.Resources.Images.Delete_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.FinishNewGroup(CustomGroup.SyncSchedule, CustomGroup.SyncSchedule, False)

                ' ------------------------------------------------------------------------
                ' Sync Logs
                ' ------------------------------------------------------------------------
                helper.BeginNewGroup()
                helper.AddStateButtonTool(CustomKeys.SwitchSyncLog, "Sync Log", My.Resources.Images.Sync_SyncLog_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.AddStateButtonTool(CustomKeys.DeleteSwitchSyncLog, "Delete Sync Log", My.Resources.Images.Delete_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.AddStateButtonTool(CustomKeys.ImportLog, "Import Log", My.Resources.Images.Sync_ImportLog_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.FinishNewGroup(CustomGroup.SyncLogs, CustomGroup.SyncLogs, False)

                ' ------------------------------------------------------------------------
                ' Port Sync
                ' ------------------------------------------------------------------------
                helper.BeginNewGroup()
                Dim btnOutOfSyncPorts As Infragistics.Win.UltraWinToolbars.PopupMenuTool
                btnOutOfSyncPorts = helper.AddPopupMenuTool(CustomKeys.PortOutOfSync, "Out of Sync", My.Resources.Images.Sync_OutofSync_Ports_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
                helper.AddStateButtonTool(CustomKeys.PortInSync, "In Sync", My.Resources.Images.Sync_InSync_Port_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.AddStateButtonTool(CustomKeys.GetSwitchPorts, "Get Switch Ports", My.Resources.Images.Sync_Get_Ports_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.FinishNewGroup(CustomGroup.PortSync, CustomGroup.PortSync, False)
                helper.AddToolToPopupMenu(btnOutOfSyncPorts, CustomKeys.ViewPort, "View Port", Nothing, Nothing)
                helper.AddToolToPopupMenu(btnOutOfSyncPorts, CustomKeys.PortImportAll, "Import All", Nothing, Nothing)

                ' ------------------------------------------------------------------------
                ' FKM Sync
                ' ------------------------------------------------------------------------
                helper.BeginNewGroup()
                Dim btnOutOfSyncKeyFeatures As Infragistics.Win.UltraWinToolbars.PopupMenuTool
                btnOutOfSyncKeyFeatures = helper.AddPopupMenuTool(CustomKeys.KeyFeatureOutOfSync, "Out of Sync", My.Resources.Images.Sync_OutofSync_FeatureKeyMaps_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
                helper.AddStateButtonTool(CustomKeys.KeyFeatureInSync, "In Sync", My.Resources.Images.Sync_InSync_FeatureKeyMaps_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.AddStateButtonTool(CustomKeys.GetSwitchKeyFeatures, "Get Switch FKM", My.Resources.Images.Sync_Get_FeatureKeyMaps_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                ' The FKM group alone has this extra plain button, which sends the current-sets
                ' update and has no list of its own.
                helper.AddButtonTool(CustomKeys.UpdateCurrentConfSets, "Update Current Configured Sets", Nothing, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, False, Nothing, False, True, -1)
                helper.FinishNewGroup(CustomGroup.KeyFeatureSync, CustomGroup.KeyFeatureSync, False)
                helper.AddToolToPopupMenu(btnOutOfSyncKeyFeatures, CustomKeys.ViewKeyFeature, "View FKM", Nothing, Nothing)
                helper.AddToolToPopupMenu(btnOutOfSyncKeyFeatures, CustomKeys.KeyFeatureImportAll, "Import All", Nothing, Nothing)

                ' ------------------------------------------------------------------------
                ' Set Device Sync
                ' ------------------------------------------------------------------------
                helper.BeginNewGroup()
                Dim btnOutOfSyncSetDevices As Infragistics.Win.UltraWinToolbars.PopupMenuTool
                btnOutOfSyncSetDevices = helper.AddPopupMenuTool(CustomKeys.SetDeviceOutOfSync, "Out of Sync", My.Resources.Images.Sync_OutofSync_SetDevices_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
                helper.AddStateButtonTool(CustomKeys.SetDeviceInSync, "In Sync", My.Resources.Images.Sync_InSync_SetDevices_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.AddStateButtonTool(CustomKeys.GetSwitchSetDevice, "Get Switch Set Device", My.Resources.Images.Sync_Get_SetDevices_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.FinishNewGroup(CustomGroup.SetDeviceSync, CustomGroup.SetDeviceSync, False)
                helper.AddToolToPopupMenu(btnOutOfSyncSetDevices, CustomKeys.ViewSetDevice, "View Set Device", Nothing, Nothing)
                helper.AddToolToPopupMenu(btnOutOfSyncSetDevices, CustomKeys.SetDeviceImportAll, "Import All", Nothing, Nothing)

                ' ------------------------------------------------------------------------
                ' Hunt Groups Sync
                ' ------------------------------------------------------------------------
                helper.BeginNewGroup()
                Dim btnOutOfSyncHuntGroups As Infragistics.Win.UltraWinToolbars.PopupMenuTool
                btnOutOfSyncHuntGroups = helper.AddPopupMenuTool(CustomKeys.HuntGroupOutOfSync, "Out of Sync", My.Resources.Images.Sync_OutofSync_HuntGroups_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
                helper.AddStateButtonTool(CustomKeys.HuntGroupInSync, "In Sync", My.Resources.Images.Sync_InSync_HuntGroups_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.AddStateButtonTool(CustomKeys.GetSwitchHuntGroup, "Get Switch Hunt Group", My.Resources.Images.Sync_Get_HuntGroups_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                helper.FinishNewGroup(CustomGroup.HuntGroupSync, CustomGroup.HuntGroupSync, False)
                helper.AddToolToPopupMenu(btnOutOfSyncHuntGroups, CustomKeys.ViewHuntGroup, "View Hunt Group", Nothing, Nothing)
                helper.AddToolToPopupMenu(btnOutOfSyncHuntGroups, CustomKeys.HuntGroupImportAll, "Import All", Nothing, Nothing)
            Case Else
                ' Any other switch type fails here, inside the constructor call, so no form is
                ' built for it.
                Throw New UniqueException("Switch Sync not done for this Switch Type.")
        End Select

        Return helper
    End Function

    ''' <summary>
    ''' switchName only prefixes the window caption; switchType only picks the toolbar layout, while
    ''' the type used by the import handlers is read again later from the database.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal switchType As Unique.DTO.Table.Switch.SwitchType, ByVal switchName As String)
        ' The four action keys are passed to the generic edit form; insert and select keys are
        ' shared by every SwitchSync request name used below.
        MyBase.New(p_callBack, "SwitchSync.INSERT.BEGIN", "SwitchSync.INSERT", "SwitchSync.SELECT", "SwitchSync.UPDATE", deleteFunction, GetSettings(switchType))
        Me.Text = switchName & " - " & Me.Text
        InitializeComponent()
        ' Starts with every popup, log and schedule item turned off until a list or form is shown.
        EnableImportAllActions()
    End Sub

    ''' <summary>
    ''' Dispatches a ribbon click by tool key; the popup button and its View item share a handler,
    ''' so clicking either shows the same out-of-sync list. Keys not listed go to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.HuntGroupOutOfSync, CustomKeys.ViewHuntGroup
                ShowHuntGroupOutOfSync()
                ' ------------------------------------------------------------------------
            Case CustomKeys.HuntGroupImportAll
                SyncHuntGroupImportAll()
                ' StaySelected /////////////////
            Case CustomKeys.HuntGroupInSync
                ShowHuntGroupInSync()
            Case CustomKeys.GetSwitchHuntGroup
                GetSwitchHuntGroup()
                ' ------------------------------------------------------------------------
            Case CustomKeys.KeyFeatureOutOfSync, CustomKeys.ViewKeyFeature
                ShowKeyFeatureOutOfSync()
                ' ------------------------------------------------------------------------
            Case CustomKeys.KeyFeatureImportAll
                SyncKeyFeatureImportAll()
                ' StaySelected /////////////////
            Case CustomKeys.KeyFeatureInSync
                ShowKeyFeatureInSync()
            Case CustomKeys.GetSwitchKeyFeatures
                GetSwitchKeyFeatures()
            Case CustomKeys.UpdateCurrentConfSets
                UpdateCurrentConfiguredSets()
                ' ------------------------------------------------------------------------
            Case CustomKeys.PortOutOfSync, CustomKeys.ViewPort
                ShowPortOutOfSync()
                ' ------------------------------------------------------------------------
            Case CustomKeys.PortImportAll
                SyncPortImportAll()
                ' StaySelected /////////////////
            Case CustomKeys.PortInSync
                ShowPortInSync()
            Case CustomKeys.GetSwitchPorts
                GetSwitchPorts()
                ' ------------------------------------------------------------------------
            Case CustomKeys.SetDeviceOutOfSync, CustomKeys.ViewSetDevice
                ShowSetDeviceOutOfSync()
                ' ------------------------------------------------------------------------
            Case CustomKeys.SetDeviceImportAll
                SyncSetDeviceImportAll()
                ' StaySelected /////////////////
            Case CustomKeys.SetDeviceInSync
                ShowSetDeviceInSync()
            Case CustomKeys.GetSwitchSetDevice
                GetSwitchSetDevice()
                ' ------------------------------------------------------------------------
            Case CustomKeys.SwitchSyncLog
                ShowSwitchSyncLog()
            Case CustomKeys.DeleteSwitchSyncLog
                ShowDeleteSwitchSyncLog()
            Case CustomKeys.ImportLog
                ShowImportLog()
            Case CustomKeys.SyncRecurrence
                ShowSyncSchedule()
            Case CustomKeys.SyncSaveSchedule
                ShowSyncScheduleSave()
            Case CustomKeys.SyncDeleteSchedule
                ShowSyncScheduleDelete()
                ' ------------------------------------------------------------------------
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

        ' Stored after the handler has finished, so a click that the handler itself triggers
        ' through RefreshForm still sees the previous click here.
        m_sender = sender
        m_e = e
    End Sub

#Region "Process As Requested"

    Friend Overrides Sub RefreshForm()
        ' m_sender and m_e are always assigned together, so testing m_sender also guards the
        ' m_e.Tool.Key read below.
        If m_sender IsNot Nothing Then
            Select Case m_e.Tool.Key
                Case CustomKeys.GetSwitchHuntGroup, CustomKeys.GetSwitchKeyFeatures, CustomKeys.GetSwitchPorts, CustomKeys.GetSwitchSetDevice
                    ' Don't want to del and refresh form because you can get status notificatons every minute or 
                    ' every time something is imported which were happening every sec on and off (worst case).
                    ' When refreshing, forms with left hand tree details view when double clicked would update left hand tree image
                    ' and by so doing it would put a filter on the tree which is related to one of its toolbar buttons
                    ' which also causes a refresh of the form which puts a filter on while you were coming back and you go
                    ' no where with double clicking on the detials view, so just show switch sync log for now.
                    ShowSwitchSyncLog()
                ' These send a request or change the schedule, so a refresh shows the list again
                ' or leaves the form as it is rather than running them again.
                Case CustomKeys.HuntGroupImportAll
                    ' After an Import All, a refresh shows the out-of-sync list for the same item
                    ' type again instead of importing a second time.
                    ShowHuntGroupOutOfSync()
                Case CustomKeys.KeyFeatureImportAll
                    ShowKeyFeatureOutOfSync()
                Case CustomKeys.PortImportAll
                    ShowPortOutOfSync()
                Case CustomKeys.SetDeviceImportAll
                    ShowSetDeviceOutOfSync()
                Case CustomKeys.UpdateCurrentConfSets, CustomKeys.SyncSaveSchedule, CustomKeys.SyncDeleteSchedule
                    ' Nothing to refresh.
                Case Else
                    ' Every other key, such as a list or log view, is simply run again, which
                    ' reloads that list.
                    ManageCustomActions(m_sender, m_e)
            End Select
        End If
    End Sub

#Region "HuntGroupSynch"

    ''' <summary>
    ''' The out-of-sync lists are the only ones that allow double-click editing and pass a data
    ''' source name, and they re-enable their own popup through the import key.
    ''' </summary>
    Friend Sub ShowHuntGroupOutOfSync()
        ShowSyncResultsForm("SwitchSync.LIST.EWSDHUNTGROUPOUTOFSYNC", "Out of Sync", CustomKeys.HuntGroupOutOfSync, True, "SwitchSync_EWSD_HuntGroup")
    End Sub

    ''' <summary>
    ''' Sends one request to import every out-of-sync hunt group for this switch; an error is shown
    ''' as a message, and the list is reloaded whether or not the request failed.
    ''' </summary>
    Private Sub SyncHuntGroupImportAll()

        Dim state As New ModelState("SwitchSync.UPDATE.EWSDHUNTGROUPUPDATEMULTIPLERECORDS")
        state.HashTable.Add("SwitchGUID", m_SwitchGUID)

        ' The ModelState carries both input and output: after the call, Exception is set if the
        ' request failed.
        WinController.TransferControl(state, Me, True)

        If state.Exception IsNot Nothing Then
            DisplayMessage.ShowMessage(state.Exception.Message.ToString)
        End If
        ShowHuntGroupOutOfSync()

    End Sub

    ''' <summary>
    ''' In-sync lists pass an empty import key, so EnableImportAllActions leaves every popup turned
    ''' off while they are shown.
    ''' </summary>
    Private Sub ShowHuntGroupInSync()
        ShowSyncResultsForm("SwitchSync.LIST.EWSDHUNTGROUPINSYNC", "In Sync", String.Empty, False)
    End Sub

    ''' <summary>
    ''' Uses the shared request path with the hunt group code; type 103 asks for no number range.
    ''' </summary>
    Private Sub GetSwitchHuntGroup()
        SendSyncRequests(103)
    End Sub

#End Region

#Region "KeyFeatureSynch"

    Friend Sub ShowKeyFeatureOutOfSync()
        ShowSyncResultsForm("SwitchSync.LIST.EWSDKEYFEATUREOUTOFSYNC", "Out of Sync", CustomKeys.KeyFeatureOutOfSync, True, "SwitchSync_EWSD_KeyFeature")
    End Sub

    ''' <summary>
    ''' Same steps as the hunt group import, with the FKM request name and list.
    ''' </summary>
    Private Sub SyncKeyFeatureImportAll()

        Dim state As New ModelState("SwitchSync.UPDATE.EWSDKEYFEATUREUPDATEMULTIPLERECORDS")
        state.HashTable.Add("SwitchGUID", m_SwitchGUID)

        WinController.TransferControl(state, Me, True)

        If state.Exception IsNot Nothing Then
            DisplayMessage.ShowMessage(state.Exception.Message.ToString)
        End If
        ShowKeyFeatureOutOfSync()

    End Sub

    Private Sub ShowKeyFeatureInSync()
        ShowSyncResultsForm("SwitchSync.LIST.EWSDKEYFEATUREINSYNC", "In Sync", String.Empty, False)
    End Sub

    ''' <summary>
    ''' FKM code 101; like every code except 102 it sends an empty range.
    ''' </summary>
    Private Sub GetSwitchKeyFeatures()
        SendSyncRequests(101)
    End Sub

    ''' <summary>
    ''' Sends the update without checking state.Exception and without reloading any list, and
    ''' RefreshForm also leaves the form as it is for this key.
    ''' </summary>
    Private Sub UpdateCurrentConfiguredSets()

        Dim state As New ModelState("SwitchSync.UPDATE.EWSDFKMUPDATECURRENTSETS")
        state.HashTable.Add("SwitchGUID", m_SwitchGUID)

        WinController.TransferControl(state, Me, True)

    End Sub

#End Region

#Region "PortSync"

    Friend Sub ShowPortOutOfSync()
        ShowSyncResultsForm("SwitchSync.LIST.EWSDPORTOUTOFSYNC", "Out of Sync", CustomKeys.PortOutOfSync, True, "SwitchSync_EWSD_Port")
    End Sub

    ''' <summary>
    ''' Unlike the hunt group and FKM imports, this checks the stored switch type first and only
    ''' sends for EWSD; other types get a message and nothing is sent.
    ''' </summary>
    Private Sub SyncPortImportAll()

        Dim state As ModelState
        Dim statename As String = ""
        If m_SwitchType = Unique.DTO.Table.Switch.SwitchType.EWSD Then
            statename = "SwitchSync.UPDATE.EWSDPORTUPDATEMULTIPLERECORDS"
        Else
            DisplayMessage.ShowMessage("Switch Sync not completed for this switch type.")
            Return
        End If
        state = New ModelState(statename)
        state.HashTable.Add("SwitchGUID", m_SwitchGUID)

        WinController.TransferControl(state, Me, True)

        If state.Exception IsNot Nothing Then
            DisplayMessage.ShowMessage(state.Exception.Message.ToString)
        End If
        ShowPortOutOfSync()

    End Sub

    Private Sub ShowPortInSync()
        ShowSyncResultsForm("SwitchSync.LIST.EWSDPORTINSYNC", "In Sync", String.Empty, False)
    End Sub

    Private Sub GetSwitchPorts()
        SendSyncRequests(100)
    End Sub

#End Region

#Region "SetDeviceSync"

    Friend Sub ShowSetDeviceOutOfSync()
        ShowSyncResultsForm("SwitchSync.LIST.EWSDSETDEVICEOUTOFSYNC", "Out of Sync", CustomKeys.SetDeviceOutOfSync, True, "SwitchSync_EWSD_SetDevice")
    End Sub

    ''' <summary>
    ''' Asks the user to confirm before a possibly long import and passes DoNotDeleteCairsOnlyRec
    ''' with the request; a success message is shown when no exception comes back.
    ''' </summary>
    Private Sub SyncSetDeviceImportAll()

        Dim state As ModelState
        Dim statename As String = ""
        Dim ButtonClicked As Integer

        If m_SwitchType = Unique.DTO.Table.Switch.SwitchType.EWSD Then
            ' The dialog result decides whether anything is sent; only a result of 1 continues,
            ' and every other result leaves the sub before a ModelState is built.
            ButtonClicked = DisplayMessage.ShowMessage("Wait time for this process is approximatly 1 record per second. If form is nonresponsive after that time log into another instance of cairs to see if the process is completed." & vbCrLf & vbCrLf & _
                                                       "This import all sync from switch to Cairs only works for sets already assigned in datatbase and where both switch and Cairs are of the same port type.", MsgBoxStyle.OkCancel)

            If ButtonClicked = 1 Then
                ' The result 1 is turned into 6 so the check below sets DoNotDeleteCairsOnlyRec to
                ' True.
                ButtonClicked = 6
                statename = "SwitchSync.UPDATE.EWSDSETDEVICEUPDATEMULTIPLERECORDS"
            Else
                Exit Sub
            End If
        Else
            DisplayMessage.ShowMessage("Switch Sync not completed for this switch type.")
            Return
        End If
        state = New ModelState(statename)

        ' As this method runs, ButtonClicked is always 6 by this point, so the flag sent is True.
        If ButtonClicked = 6 Then
            state.HashTable.Item("DoNotDeleteCairsOnlyRec") = True
        ElseIf ButtonClicked = 7 Then
            state.HashTable.Item("DoNotDeleteCairsOnlyRec") = False
        End If
        ' Added after the flag; HashTable.Add would throw if "SwitchGUID" were already present,
        ' which it is not on a new ModelState.
        state.HashTable.Add("SwitchGUID", m_SwitchGUID)

        WinController.TransferControl(state, Me, True)

        If state.Exception IsNot Nothing Then
            DisplayMessage.ShowMessage(state.Exception.Message.ToString)
        Else
            DisplayMessage.ShowMessage("Import all process completed.", MsgBoxStyle.Information)
        End If
        ShowSetDeviceOutOfSync()

    End Sub

    Private Sub ShowSetDeviceInSync()
        ShowSyncResultsForm("SwitchSync.LIST.EWSDSETDEVICEINSYNC", "In Sync", String.Empty, False)
    End Sub

    Private Sub GetSwitchSetDevice()
        SendSyncRequests(102)
    End Sub

#End Region

    ''' <summary>
    ''' Shared path for the four Get Switch tools. After a Yes, it checks whether this sync type is
    ''' already running and, if not, sends the command, logs the returned request GUID and saves the
    ''' range with it. For type 102 the user must first give a number range that passes the number
    ''' plan check.
    ''' </summary>
    Private Sub SendSyncRequests(ByVal syncType As Byte)

        ' A local recurrence form, distinct from the field, used only for its send and log
        ' methods; Using disposes it on every exit, including the Exit Sub lines below.
        Using m_frmSwitchSyncRecurrence As New Frm_SwitchSyncRecurrence
        Dim InProgress As Boolean

        If DisplayMessage.ShowMessage("Are you sure you want to send a request to the Switch?", MsgBoxStyle.YesNo) = vbYes Then
            ' Stored in the field because the status check, the command and the log entry below
            ' all read m_SyncType.
            m_SyncType = syncType
            Dim state As New ModelState("SwitchSync.UPDATE.CHECKREQUESTSTATUS")
            state.HashTable.Item("SwitchGUID") = m_SwitchGUID
            state.HashTable.Item("SyncType") = m_SyncType

            ' A False result from the status check ends the sub with nothing sent and the ribbon
            ' not reset.
            If Not WinController.TransferControl(state, Me, True) Then
                Exit Sub
            Else
                ' The status request returns whether a request of this type for this switch is
                ' still open.
                InProgress = state.HashTable.Item("RequestInProcess")
            End If

            If InProgress Then
                DisplayMessage.ShowMessage("Cannot start another sync, this sync is already in progress.", MsgBoxStyle.Exclamation)
            Else
                Dim Range As String = "X"
                Dim requestguid As Guid

                ' Only the set device dump takes a range; the InputBox is pre-filled with "X", and
                ' leaving it unchanged sends "X" as the range without a number plan check.
                If m_SyncType = 102 Then
                    Range = InputBox("Type in the range desired for this report. User input will be added to the following command; 'SDNDAT:DN= <UserInput> FORMAT=NODISC'", "SDNDAT Report", Range)
                    ' Trimmed and upper-cased before any test, so " x " is treated as "X" and
                    ' blank input becomes "".
                    Range = UCase(Trim(Range))
                    ' An empty result, including a cancelled InputBox, stops here and sends
                    ' nothing.
                    If Range = "" Then
                        DisplayMessage.ShowMessage("No value entered cannot send request to switch.", MsgBoxStyle.Exclamation)
                        Exit Sub
                    ElseIf Range = "X" Then
                        ' Continue
                    Else
                        Dim beginnumber As String = ""
                        Dim endnumber As String = ""
                        Dim twonumbers As Boolean

                        ' A "&&" marks a range; the first and last seven characters are taken as
                        ' its ends, so "1234500&&1234599" gives begin 1234500 and end 1234599.
                        If InStr(Range, "&&") > 0 Then
                            twonumbers = True
                            beginnumber = Microsoft.VisualBasic.Left(Range, 7)
                            endnumber = Microsoft.VisualBasic.Right(Range, 7)
                        Else
                            ' InStr and InStrRev agree when there is no "&" or exactly one; two or
                            ' more single "&" separators give different positions and the input is
                            ' refused.
                            If Not InStr(Range, "&") = InStrRev(Range, "&") Then
                                DisplayMessage.ShowMessage("Sync does not support multiple single numbers, only single numbers and ranges.", MsgBoxStyle.Exclamation)
                                Exit Sub
                            End If
                            ' A single number is checked with an empty end number.
                            twonumbers = False
                            beginnumber = Range
                        End If

                        'Need to check if these are in a number plan
                        Dim Inrange As Boolean = VerifyNumberPlan(m_SwitchGUID, beginnumber, endnumber)

                        ' A number or range not in this switch's number plan stops the request;
                        ' the message differs only in showing one number or both.
                        If Inrange = False Then
                            If twonumbers = True Then
                                DisplayMessage.ShowMessage("Numbers: " + beginnumber + " - " + endnumber + ", do not exist in the number plan for this switch.", MsgBoxStyle.Exclamation)
                            Else
                                DisplayMessage.ShowMessage("Number: " + beginnumber + ", does not exist in the number plan for this switch.", MsgBoxStyle.Exclamation)
                            End If
                            Exit Sub
                        End If
                    End If
                Else
                    ' Every other type sends an empty range, and this empty text is also what is
                    ' saved to the log.
                    Range = ""
                End If

                ' The request GUID returned here links the log entry and the saved range to this
                ' one request.
                requestguid = m_frmSwitchSyncRecurrence.SendSwitchCommand(m_SwitchGUID, m_SwitchType, m_SyncType, Range)
                m_frmSwitchSyncRecurrence.SaveRequestIDToLog(m_SwitchGUID, m_SyncType, requestguid)
                ' Saves the range, "X" or "" to the log entry for the same request GUID.
                SaveOptionalParametersToLog(requestguid, Range)
            End If
            ' Runs after both the in-progress message and a sent request, turning every popup back
            ' off.
            EnableImportAllActions()
        End If
        End Using

    End Sub

    ''' <summary>
    ''' Stores the range text as SearchText against the request GUID in the sync log; no result is
    ''' read back.
    ''' </summary>
    Private Sub SaveOptionalParametersToLog(ByVal requestGUID As Guid, ByVal dumpRange As String)
        Dim state As New ModelState("SwitchSync.UPDATE.SAVEOPTIONALPARAMETERSTOSWITCHSYNCLOG_EWSD")
        state.HashTable("RequestId") = requestGUID
        state.HashTable("SearchText") = dumpRange
        WinController.TransferControl(state, Me, True)
    End Sub

    ''' <summary>
    ''' Asks the server whether the begin and end numbers belong to this switch's number plan and
    ''' returns its IsAssigned flag.
    ''' </summary>
    Private Function VerifyNumberPlan(ByVal switchguid As Guid, ByVal beginNumber As String, ByVal endnumber As String) As Boolean

        Dim state As New ModelState("SwitchSync.SELECT.VERIFYNUMBERPLAN")
        state.HashTable("SwitchGUID") = switchguid
        state.HashTable("beginNumber") = beginNumber
        state.HashTable("endnumber") = endnumber

        WinController.TransferControl(state, Me, True)
        ' Read straight from the hash table after the call, whether or not the request succeeded.
        Dim IsAssigned As Boolean = state.HashTable("IsAssigned")

        Return IsAssigned

    End Function

#Region "Sync Logs"

    ''' <summary>
    ''' The default list: it is shown by ShowDetails and after most refreshes, and it enables the
    ''' whole log group so that the delete action becomes available.
    ''' </summary>
    Private Sub ShowSwitchSyncLog()
        ShowSyncResultsForm("SwitchSync.UPDATE.SWITCHSYNCLOG_EWSD", "Switch Sync Log", String.Empty, False)
        ToolHelper.EnableRibbonActionsByGroup(CustomGroup.SyncLogs, True)
    End Sub

    ''' <summary>
    ''' Needs m_frmCustomDetails to hold the shown log list, since the delete runs on its selected
    ''' record.
    ''' </summary>
    Private Sub ShowDeleteSwitchSyncLog()
        'Deletes sync log and delete sync log history
        Dim deleteresult As Byte = m_frmCustomDetails.DeleteSwitchSyncLog()

        'Message on Screen
        If deleteresult = 1 Then
            ShowSwitchSyncLog()
        ElseIf deleteresult = 2 Then
            ' A result of 2 means the selected record holds the latest sync data count; any result
            ' other than 1 or 2 shows nothing.
            DisplayMessage.ShowMessage("Record selected has the most current sync data count attached to it and CANNOT be deleted.", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' The import log list is read through an UPDATE action key, like the switch sync log above.
    ''' </summary>
    Private Sub ShowImportLog()
        ShowSyncResultsForm("SwitchSync.UPDATE.IMPORTLOG", "Import Log", String.Empty, False)
    End Sub

#End Region

    ''' <summary>
    ''' Builds the one list form for a given list action key and caption. It disposes any previous
    ''' list, creates the new one as an MDI child, loads it for the current switch and then sets the
    ''' popups with importCustomKey. enableAllLog is not read here.
    ''' </summary>
    Private Sub ShowSyncResultsForm(ByVal listActionKey As String, ByVal caption As String, ByVal importCustomKey As String, ByVal enableDoubleClickInForm As Boolean, Optional ByVal dataSource As String = "", Optional ByVal enableAllLog As Boolean = False)
        ' Before the old list is disposed, static event hooks are removed and its tree controller
        ' is disposed, so the old form is fully torn down before a new one takes its place.
        If Not m_frmCustomDetails Is Nothing Then
            Unique.CAIRS.UI.DisposeHelp.InfragisticsHelper.RemoveHooksToStaticEvents()
            m_frmCustomDetails.Hide()
            m_frmCustomDetails.TreeController.Dispose()
            m_frmCustomDetails.Dispose()
            m_frmCustomDetails = Nothing
        End If
        Dim uaSet As New ControlUtilities.Generic.UniqueActionSet(listActionKey)
        uaSet.CustomCaption = caption
        m_frmCustomDetails = New FrmSettingSwitchSyncDetails(uaSet, Me)
        m_frmCustomDetails.MdiParent = Me
        ' Only the out-of-sync lists pass True, so double-click editing is off in the In Sync, log
        ' and import lists.
        m_frmCustomDetails.AllowDoubleClickEdit = enableDoubleClickInForm
        ShowSubForm(m_frmCustomDetails)
        ' A data source is given only by the out-of-sync lists, and it must be loaded before
        ' LoadData so the list knows what to read.
        If dataSource <> "" Then
            m_frmCustomDetails.LoadSwitchGUIDandDataSourceToDetails(m_SwitchGUID, dataSource)
        End If
        m_frmCustomDetails.LoadData(m_SwitchGUID)
        ' Runs last so the popups match the list now on screen; an empty key leaves them all
        ' turned off.
        EnableImportAllActions(importCustomKey)
    End Sub

    ''' <summary>
    ''' Always builds a new schedule form, disposing any old one, and also removes the list form so
    ''' the schedule is the only child shown. ShowForm_LoadData calls this during load, so the
    ''' schedule is the first child after opening.
    ''' </summary>
    Private Sub ShowSyncSchedule()
        If m_frmSyncRecurrence Is Nothing Then
            m_frmSyncRecurrence = New Frm_SwitchSyncRecurrence
            m_frmSyncRecurrence.MdiParent = Me
        Else
            m_frmSyncRecurrence.Dispose()
            m_frmSyncRecurrence = Nothing
            m_frmSyncRecurrence = New Frm_SwitchSyncRecurrence
            m_frmSyncRecurrence.MdiParent = Me
        End If

        If Not m_frmCustomDetails Is Nothing Then
            m_frmCustomDetails.Hide()
            m_frmCustomDetails.TreeController.Dispose()
            m_frmCustomDetails.Dispose()
            m_frmCustomDetails = Nothing
        End If

        ' The schedule form is given this main form and the switch GUID before LoadSwitchSyncInfo
        ' runs, so it loads the right switch's schedule.
        m_frmSyncRecurrence.GetMainFormLoaded(Me)
        m_frmSyncRecurrence.LoadSwitchGUIDToRecurrence(m_SwitchGUID)
        m_frmSyncRecurrence.LoadSwitchSyncInfo(False)
        EnableImportAllActions()

        m_frmSyncRecurrence.Show()
        m_frmSyncRecurrence.Show()
    End Sub

    ''' <summary>
    ''' Relies on the schedule form created during load; save and delete run on the existing
    ''' instance and then update the schedule tools.
    ''' </summary>
    Private Sub ShowSyncScheduleSave()
        m_frmSyncRecurrence.SaveSchedule()
        EnableImportAllActions_Schedule(True)
    End Sub

    Private Sub ShowSyncScheduleDelete()
        m_frmSyncRecurrence.RemoveSyncSchedule()
        EnableImportAllActions_Schedule(False)
    End Sub

#End Region

    ''' <summary>
    ''' Reports unsaved changes whenever the schedule form is the active MDI child, without checking
    ''' whether anything was edited.
    ''' </summary>
    Friend Overrides Function HasChanges() As Boolean

        If ActiveMdiChild Is m_frmSyncRecurrence Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Saving means saving the schedule; a False from SaveSchedule stops the close and returns
    ''' False, and with no schedule form there is nothing to save.
    ''' </summary>
    Friend Overrides Overloads Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        If m_frmSyncRecurrence IsNot Nothing Then
            If Not m_frmSyncRecurrence.SaveSchedule Then
                Return False
            End If
        End If

        If closeAfterSave Then
            Me.Close()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Overrides the base load handler and only positions the window over the main form.
    ''' </summary>
    Protected Overrides Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Main.PositionToMainForm(Me, True)
    End Sub

    ''' <summary>
    ''' Asks the server to add any sync schedule types this switch is missing; it runs before the
    ''' schedule form loads so that form finds them.
    ''' </summary>
    Private Sub CreateAllSyncScheduleTypesIfNeeded()
        Dim state As New ModelState("SwitchSync.UPDATE.CREATEMISSINGSYNCSCHEDULETYPES")
        state.HashTable.Add("SwitchGUID", m_SwitchGUID)
        WinController.TransferControl(state, Me, True)
    End Sub

    ''' <summary>
    ''' Opens on the switch sync log list in place of the base detail view.
    ''' </summary>
    Protected Overrides Sub ShowDetails(ByVal savePreference As Boolean)
        ShowSwitchSyncLog()
        doesSaveChangesPrompt = False ' Need to set after the first ShowSwitchSyncLog or does prompt for details which was a previous form
        ShowDetails_HighlightDefaultTool()
    End Sub

    ''' <summary>
    ''' Shows and positions the window before loading, so it is visible while the data request runs.
    ''' </summary>
    Public Overrides Function ShowForm(ByVal detailRecordGuid As System.Guid) As Boolean
        Dim ok As Boolean
        MyBase.Show()
        Main.PositionToMainForm(Me, True)
        Me.Refresh()
        Try
            ok = Me.ShowForm_LoadData(detailRecordGuid, Guid.Empty, String.Empty)

            If ok Then
                ' The form becomes an MDI container only after a successful load, just before its
                ' list child is shown.
                Me.IsMdiContainer = True
                Me.ShowDetails(False)
                Return True
            Else
                Me.Close()
                Return False
            End If
        Catch ex As Exception
            ' On an exception the form is closed and, with no Return on this path, the function
            ' gives its default False.
            DisplayMessage.ShowErrorForm(Me, ex)
            Me.Close()
        End Try
    End Function

    ''' <summary>
    ''' Only the detail GUID is used; the parent GUID, field name and edit flag are ignored.
    ''' </summary>
    Protected Overrides Function ShowForm_LoadData(ByVal detailRecordGuid As System.Guid, ByVal parentRecordGuid As System.Guid, ByVal parentFieldName As String, Optional ByVal allowEditParent As Boolean = False) As Boolean
        ' Stored first because the switch type request, the schedule type creation and the
        ' schedule form all read it.
        m_SwitchGUID = detailRecordGuid

        Dim state As New ModelState("SwitchSync.SELECT.GETSWITCHTYPE")
        state.HashTable.Add("SwitchGUID", m_SwitchGUID)

        ' A failed type lookup returns False, which makes ShowForm close the window.
        If WinController.TransferControl(state, Me, True) Then
            m_SwitchType = state.HashTable("SwitchType")

            ' Missing schedule types are created before ShowSyncSchedule so the new schedule form
            ' loads a complete set.
            CreateAllSyncScheduleTypesIfNeeded()
            ShowSyncSchedule()

            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Disposes both child forms when this window closes, disposing the list's tree controller
    ''' before the list itself.
    ''' </summary>
    Private Sub Frm_SettingsSwitchSyncMain_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not m_frmCustomDetails Is Nothing Then
            m_frmCustomDetails.TreeController.Dispose()
            m_frmCustomDetails.Dispose()
            m_frmCustomDetails = Nothing
        End If
        If Not m_frmSyncRecurrence Is Nothing Then
            m_frmSyncRecurrence.Dispose()
            m_frmSyncRecurrence = Nothing
        End If
    End Sub

End Class
