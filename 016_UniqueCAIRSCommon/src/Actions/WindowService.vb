' Defines the string keys for one group of actions and registers them through the IActionClass
' contract. Each key is built at compile time as ClassName, a dot and a suffix, such as
' "WindowService.CucSync", so every key in the group shares one prefix. GetAllActions builds a new
' Hashtable on each call and adds each action constant with the same Client, Server and Both
' execution choices. It ignores includeSubActions, so the group is always registered in full.
' ActionGroupName derives its text from the runtime type name, not from ClassName.
Option Explicit On
Option Strict On
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.ActionToTable

Namespace Actions

    Public Class WindowService
        Implements IActionClass

        ''' <summary>
        ''' Prefix shared by every key in this class. Changing it renames all of them at once, so
        ''' CucSync would become the new prefix plus ".CucSync", and any key text held outside this
        ''' class would stop matching.
        ''' </summary>
        Public Const ClassName As String = "WindowService"

        ''' <summary>
        ''' 
        ''' <B>Inputs:</B><List type="bullet">
        ''' <item><description>SwitchSyncNumber: The switch to use for the CUC sync. If the switch is zero then 
        ''' all cuc switches for the site of the logged in user are synchronized.</description>
        ''' </item><item><description>LocationNumber: If this value is non-zero then only the switches from this location will
        ''' be synced. If it is 0 then all switches for the current site will be synchronized.</description>
        ''' </item></list>
        ''' </summary>
        Public Const CucSync As String = ClassName & ".CucSync"

        ''' <summary>
        ''' This is used to create a CallOwnershipChangeManagerRun record. Then the middle tier will 
        ''' process all the records currently in the CallOwnershipChange table. Therefore, the   
        ''' CallOwnershipChange table will be cleared out after the call to this action.
        ''' </summary>
        Public Const CallOwnershipChangeManager As String = ClassName & ".CallOwnershipChangeManager"

        ''' <summary>
        ''' The suffix here is "TollTicketCallMatchManger", which is spelled differently from the
        ''' constant's own name. The key text is therefore
        ''' "WindowService.TollTicketCallMatchManger". Code that compares keys should use this
        ''' constant rather than retype the name.
        ''' </summary>
        Public Const TollTicketCallMatchManager As String = ClassName & ".TollTicketCallMatchManger"

        ''' <summary>
        ''' VendorMediaImport through GetSyncRequests use the constant name unchanged as the suffix,
        ''' so RunTotalBilling gives "WindowService.RunTotalBilling".
        ''' </summary>
        Public Const VendorMediaImport As String = ClassName & ".VendorMediaImport"

        Public Const UserActivityLogDelete As String = ClassName & ".UserActivityLogDelete"

        Public Const RunTotalBilling As String = ClassName & ".RunTotalBilling"

        Public Const GetSyncRequests As String = ClassName & ".GetSyncRequests"

        ''' <summary>
        ''' The EWSD_ keys drop the underscore from the identifier, so EWSD_PerformSetDeviceSync
        ''' gives "WindowService.EWSDPerformSetDeviceSync". The key text and the constant name are
        ''' not interchangeable.
        ''' </summary>
        Public Const EWSD_PerformSetDeviceSync As String = ClassName & ".EWSDPerformSetDeviceSync"

        ''' <summary>
        ''' Request port data/results from switch.
        ''' </summary>
        Public Const EWSD_PerformPortSync As String = ClassName & ".EWSDPerformPortSync"

        ''' <summary>
        ''' Request key feature data from switch
        ''' </summary>
        Public Const EWSD_PerformKeyFeatureSync As String = ClassName & ".EWSDPerformKeyFeatureSync"

        ''' <summary>
        ''' Same underscore-free pattern as the other EWSD_ keys. GetAllActions adds both of these
        ''' right after the key feature sync and before the time sync.
        ''' </summary>
        Public Const EWSD_PerformHuntGroupSync As String = ClassName & ".EWSDPerformHuntGroupSync"
        Public Const EWSD_PerformSpeedDialSync As String = ClassName & ".EWSDPerformSpeedDialSync"

        ''' <summary>
        ''' Sends a TimeSync request that causes synch events,
        ''' followed by SyncRequests for set devices
        ''' </summary>
        Public Const EWSD_TimeSync As String = ClassName & ".EWSDTimeSync"

        ''' <summary>
        ''' As with the EWSD_ keys, the underscore is dropped, giving
        ''' "WindowService.CS2100PerformPortSync".
        ''' </summary>
        Public Const CS2100_PerformPortSync As String = ClassName & ".CS2100PerformPortSync"


        ''' <summary>
        ''' Sets the sync run time and if successful, sets the switch sync status to successful.
        ''' </summary>
        Public Const CheckORSaveSyncRunTimes As String = ClassName & ".CheckORSaveSyncRunTimes"

        ''' <summary>
        ''' GetSwitchType and LogDeleteDate follow the plain ClassName-dot-name pattern.
        ''' </summary>
        Public Const GetSwitchType As String = ClassName & ".GetSwitchType"

        Public Const LogDeleteDate As String = ClassName & ".LogDeleteDate"

        ''' <summary>
        ''' Only used for Nortel BCS37 switches.
        ''' Returns ScriptID and GUI Status: running, paused, complete
        ''' </summary>
        Public Const GetScriptList As String = ClassName & ".GetScriptList"

        ''' <summary>
        ''' AddRequest, SaveRequestIDToSyncLog, StatusCheck, SaveDumpInfoToSyncLog and ReportTime
        ''' are independent keys. Nothing in this class ties them into a sequence, so any required
        ''' order between them is kept by the code that runs them.
        ''' </summary>
        Public Const AddRequest As String = ClassName & ".AddRequest"

        Public Const SaveRequestIDToSyncLog As String = ClassName & ".SaveRequestIDToSyncLog"

        Public Const StatusCheck As String = ClassName & ".StatusCheck"

        Public Const SaveDumpInfoToSyncLog As String = ClassName & ".SaveDumpInfoToSyncLog"

        Public Const ReportTime As String = ClassName & ".ReportTime"

        ''' <summary>
        ''' Used by a window service to update the switch sync status for the requesting user.
        ''' </summary>
        Public Const UpdateSwitchSyncStatus As String = ClassName & ".UpdateSwitchSyncStatus"

        ''' <summary>
        ''' ManageOverdueAccounts, ManageUpdateAllAccountStatus, DeliverBills and StandardReports
        ''' all keep the constant name as the suffix.
        ''' </summary>
        Public Const ManageOverdueAccounts As String = ClassName & ".ManageOverdueAccounts"

        Public Const ManageUpdateAllAccountStatus As String = ClassName & ".ManageUpdateAllAccountStatus"

        Public Const DeliverBills As String = ClassName & ".DeliverBills"

        Public Const StandardReports As String = ClassName & ".StandardReports"

        ''' <summary>
        ''' This is used to create a ConflictManagerRun record. Then the middle tier will 
        ''' process all the records currently in the ConnectivityConflict table.
        ''' Therefore, the ConnectivityConflict table will be cleared out after the call 
        ''' to this action.
        ''' </summary>
        Public Const TranslateRawConnectivityData As String = ClassName & ".TranslateRawConnectivity"

        ''' <summary>
        ''' Unlike most keys in this class, this one carries a verb segment, giving
        ''' "WindowService.LIST.Services". UpdateServices gives "WindowService.UPDATE.Services". The
        ''' segment is part of the key, so the full dotted text must match exactly.
        ''' </summary>
        Public Const ListServices As String = ClassName & ".LIST.Services"

        Public Const UpdateServices As String = ClassName & ".UPDATE.Services"


        ''' <summary>
        ''' The 911, 411 and reprice keys also sit under the UPDATE segment, for example
        ''' "WindowService.UPDATE.Run911Interface".
        ''' </summary>
        Public Const Run911Interface As String = ClassName & ".UPDATE.Run911Interface"
        Public Const Run411Interface As String = ClassName & ".UPDATE.Run411Interface"
        Public Const RepriceCalls As String = ClassName & ".UPDATE.RepriceCalls"

        ''' <summary>
        ''' PerformSwitchSync through TollTicketsControlNumberCreator use the bare name.
        ''' ReassignAccounts, FixMismatchBilledAssignment and RemoveDuplicateAccountManagement add
        ''' the UPDATE segment.
        ''' </summary>
        Public Const PerformSwitchSync As String = ClassName & ".PerformSwitchSync"
        Public Const GetCairsSwitchPrefix As String = ClassName & ".GetCairsSwitchPrefix"
        Public Const DirectoryTransferManager As String = ClassName & ".DirectoryTransferManager"
        Public Const TollTicketsControlNumberCreator As String = ClassName & ".TollTicketsControlNumberCreator"
        Public Const ReassignAccounts As String = ClassName & ".UPDATE.ReassignAccounts"
        Public Const FixMismatchBilledAssignment As String = ClassName & ".UPDATE.FixMismatchBilledAssignment"
        Public Const RemoveDuplicateAccountManagement As String = ClassName & ".UPDATE.RemoveDuplicateAccountManagement"

        ''' <summary>
        ''' The key text is "WindowService.RollbackBillingReadOnly", which is longer than the
        ''' constant name RollBackBillingRO and has different casing.
        ''' </summary>
        Public Const RollBackBillingRO As String = ClassName & ".RollbackBillingReadOnly"
        Public Const CleanUpUsersNotLoggedIn As String = ClassName & ".CleanUpUsersNotLoggedIn"
        Public Const UserActivityLogConversion As String = ClassName & ".UserActivityLogConversion"
        Public Const CheckUceStatus As String = ClassName & ".CheckUceStatus"
        Public Const UceCollectionMonitoring As String = ClassName & ".UceCollectionMonitoring"
        Public Const ClearOldUceEvents As String = ClassName & ".ClearOldUceEvents"
        Public Const DynamicBillingManager As String = ClassName & ".DynamicBillingManager"

        ''' <summary>
        ''' The Cisco, AS5300, Avaya and legacy-record keys use the bare constant name.
        ''' GetAllActions adds them in two separate runs, with the Avaya and legacy keys near the
        ''' end.
        ''' </summary>
        Public Const CiscoSwitchSync As String = ClassName & ".CiscoSwitchSync"
        Public Const CiscoChangesOnlySwitchSync As String = ClassName & ".CiscoChangesOnlySwitchSync"
        Public Const CiscoRegistrationSync As String = ClassName & ".CiscoRegistrationSync"
        Public Const AS5300SwitchSync As String = ClassName & ".AS5300SwitchSync"
        Public Const AvayaSipSync As String = ClassName & ".AvayaSipSync"
        Public Const AvayaDataSync As String = ClassName & ".AvayaDataSync"
        Public Const LegacyToStandardRecordSync As String = ClassName & ".LegacyToStandardRecordSync"

        ''' <summary>
        ''' These keys, and those through CleanupOldLogs, each map to "WindowService." plus the
        ''' constant name unchanged.
        ''' </summary>
        Public Const CALTETIXSwitchSync As String = ClassName & ".CALTETIXSwitchSync"
        Public Const StandardDirectorySync As String = ClassName & ".StandardDirectorySync"
        Public Const WorkOrderExternalSystemSync As String = ClassName & ".WorkOrderExternalSystemSync"
        Public Const WorkOrderMetrics As String = ClassName & ".WorkOrderMetrics"
        Public Const ManagePreventiveMaintenanceJobs As String = ClassName & ".ManagePreventiveMaintenanceJobs"
        Public Const SyncAccountsWithCustomerCode As String = ClassName & ".SyncAccountsWithCustomerCode"
        Public Const GlobalSearchSync As String = ClassName & ".GlobalSearchSync"
        Public Const UpdateCESMonitor As String = ClassName & ".UpdateCESMonitor"
        Public Const AliFileTransfer As String = ClassName & ".AliFileTransfer"

        Public Const CallRecordAutoArchive As String = ClassName & ".CallRecordAutoArchive"
        Public Const CallRecordArchiveMigration As String = ClassName & ".CallRecordArchiveMigration"
        Public Const NetToolsClient As String = ClassName & ".NetToolsClient"
        Public Const CustomReportDistribution As String = ClassName & ".CustomReportDistribution"
        Public Const MetadataImportManager As String = ClassName & ".MetadataImportManager"
        Public Const CESRepairManager As String = ClassName & ".CESRepairManager"
        Public Const RemedyTicketManagement As String = ClassName & ".RemedyTicketManagement"
        Public Const CleanupOldLogs As String = ClassName & ".CleanupOldLogs"

        ''' <summary>
        ''' CollectRawData and ProcessRawData are the last two entries added in GetAllActions.
        ''' </summary>
        Public Const CollectRawData As String = ClassName & ".CollectRawData"
        Public Const ProcessRawData As String = ClassName & ".ProcessRawData"

        ''' <summary>
        ''' The group name is computed on every read rather than stored.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                ' Uses Me.GetType.Name rather than ClassName, so a derived type would pass its own
                ' type name to the formatter. For this class both values are "WindowService".
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Returns a new table on each call. includeSubActions is never read, so True and False
        ''' produce the same set of keys. Each action constant declared above is added once, and a
        ''' constant that is declared but not added here would be missing from the result.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            ' A new table per call means a caller that changes the result does not affect later
            ' calls.
            Dim actions As New Hashtable

            ' Add just the top level
            AddBasic.AddActionToHashTable(actions, CucSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            ' Each registration builds its own Execute array with the same three choices, so no
            ' array instance is shared between entries.
            AddBasic.AddActionToHashTable(actions, CallOwnershipChangeManager, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, TollTicketCallMatchManager, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, VendorMediaImport, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, UserActivityLogDelete, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, RunTotalBilling, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, GetSyncRequests, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, EWSD_PerformSetDeviceSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, EWSD_PerformPortSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, EWSD_PerformKeyFeatureSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, EWSD_PerformHuntGroupSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, EWSD_PerformSpeedDialSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, EWSD_TimeSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CS2100_PerformPortSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CheckORSaveSyncRunTimes, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, GetSwitchType, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, LogDeleteDate, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, GetScriptList, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, AddRequest, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, SaveRequestIDToSyncLog, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, StatusCheck, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, SaveDumpInfoToSyncLog, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, ReportTime, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, UpdateSwitchSyncStatus, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, ManageOverdueAccounts, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, ManageUpdateAllAccountStatus, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, DeliverBills, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, StandardReports, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, TranslateRawConnectivityData, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, ListServices, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, UpdateServices, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            ' Run411Interface is added before Run911Interface, the reverse of declaration order. A
            ' Hashtable does not preserve insertion order, so this ordering has no effect on
            ' lookups.
            AddBasic.AddActionToHashTable(actions, Run411Interface, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, Run911Interface, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, RepriceCalls, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, PerformSwitchSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, GetCairsSwitchPrefix, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, DirectoryTransferManager, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, TollTicketsControlNumberCreator, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, ReassignAccounts, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, FixMismatchBilledAssignment, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, RemoveDuplicateAccountManagement, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, RollBackBillingRO, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CleanUpUsersNotLoggedIn, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, UserActivityLogConversion, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CheckUceStatus, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, UceCollectionMonitoring, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, ClearOldUceEvents, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, DynamicBillingManager, New Execute() {Execute.Client, Execute.Server, Execute.Both})

            ' Cisco and AS5300 registrations. The Avaya and legacy-record keys declared next to
            ' them are added further down.
            AddBasic.AddActionToHashTable(actions, CiscoSwitchSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CiscoChangesOnlySwitchSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CiscoRegistrationSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, AS5300SwitchSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})

            ' Preventive maintenance and customer-code account sync keys, added apart from the
            ' other work order keys.
            AddBasic.AddActionToHashTable(actions, ManagePreventiveMaintenanceJobs, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, SyncAccountsWithCustomerCode, New Execute() {Execute.Client, Execute.Server, Execute.Both})

            ' GlobalSearchSync through MetadataImportManager use the bare-name key form, as
            ' declared.
            AddBasic.AddActionToHashTable(actions, GlobalSearchSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, UpdateCESMonitor, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, AliFileTransfer, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CallRecordAutoArchive, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CallRecordArchiveMigration, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, NetToolsClient, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CustomReportDistribution, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, MetadataImportManager, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            ' CALTETIXSwitchSync and StandardDirectorySync are added here, after the report and
            ' import keys, although they are declared earlier.
            AddBasic.AddActionToHashTable(actions, CALTETIXSwitchSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, StandardDirectorySync, New Execute() {Execute.Client, Execute.Server, Execute.Both})

            ' Avaya and legacy-record keys, completing the switch sync group begun with the Cisco
            ' entries.
            AddBasic.AddActionToHashTable(actions, AvayaSipSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, AvayaDataSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, LegacyToStandardRecordSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CESRepairManager, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, RemedyTicketManagement, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CleanupOldLogs, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            ' The work order sync and metrics keys are added near the end, separate from
            ' ManagePreventiveMaintenanceJobs.
            AddBasic.AddActionToHashTable(actions, WorkOrderExternalSystemSync, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, WorkOrderMetrics, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, CollectRawData, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddBasic.AddActionToHashTable(actions, ProcessRawData, New Execute() {Execute.Client, Execute.Server, Execute.Both})

            ' Hands back the full table. This method does no filtering by execution side, since
            ' every entry received Client, Server and Both.
            Return actions
        End Function
    End Class

End Namespace
