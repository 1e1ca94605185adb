' Routes scheduled background-service jobs, each named by an action key, to the class or shared
' routine that does the work. The constructor hands the base class settings that exclude all
' standard actions and point both displays at system-settings displays. ManageCustomActionKey
' matches the model state's action key, creates the matching handler or calls a shared routine,
' and passes the same model state along, often with the inherited m_UserPrivs or its CoreUser;
' keys it does not know go to the base class. Several branches overwrite ActionKey before calling
' a handler's ProcessRequest, so the model state leaves carrying a different key than it arrived
' with. ListServices and UpdateServices exchange the service configuration table through the model
' state's "DataSet" entry.
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.CESServiceManager.StandardActions
Imports Unique.CUtil
Imports Unique.Utilities
Imports Unique.Framework.PreventiveMaintenanceJob
Imports Unique.Framework.PreventiveMaintenanceJob.Data.StandardActions

Namespace Global.Unique.CAIRS.DAO
	''' <summary>
	''' Inherits DAOBase, which supplies m_UserPrivs, DoSelectWithoutDisplay, DoUpdateWithoutDisplay
	''' and the fallback ManageCustomActionKey used below.
	''' </summary>
	Public Class WindowService
		Inherits DAOBase

		''' <summary>
		''' The settings come from a shared function because the MyBase.New argument cannot use
		''' instance members before the base object is built.
		''' </summary>
		Public Sub New()
			MyBase.New(Settings)
		End Sub

		''' <summary>
		''' Builds a fresh helper on every call under the name "WindowService" with the
		''' ExcludeAllActions option; only the insert/update and list display names are set
		''' afterwards.
		''' </summary>
		Private Overloads Shared Function Settings() As DAOBaseHelper
			Dim theSettings As New DAOBaseHelper("WindowService", DAOBaseHelper.Options.ExcludeAllActions)
			theSettings.Displays.InsertUpdate = "SystemSettings.InsertUpdate"
			theSettings.Displays.List = "SystemSettings.List"
			Return theSettings
		End Function

		''' <summary>
		''' The three switch helpers are created on every call, whatever the key, so the many
		''' switch-script branches below share one instance of each within a single call.
		''' </summary>
		Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
			Dim theScriptManagement As New SwitchSync
			Dim theListingManagement As New SwitchScript
			Dim theErrorManagement As New SwitchRequest
			Select Case p_modelState.ActionKey
				Case "WindowService.CleanUpUsersNotLoggedIn"
					Dim theSecurityMonitor As New SecurityMonitor
					theSecurityMonitor.DoHeartbeatValidation_CESProcess(p_modelState)

				Case "WindowService.RollbackBillingReadOnly"
					Dim theBill As New BillExecution
					theBill.DoRollbackBySearch_GetDataFromBillRollbackRequestTable(p_modelState)

				Case "WindowService.TollTicketsControlNumberCreator"
					Dim theControlNums As New TollTicketControlNumbers
					theControlNums.Do_CreateNewControlNumbers(p_modelState)
				Case "WindowService.TollTicketCallMatchManger"
					Dim theCDRUpdate As New TollTicketsCallRecordsUpdate
					theCDRUpdate.ProcessTollTickets_UpdateCallRecord(p_modelState)
				Case "WindowService.CucSync"
					Dim theCall As New CallRecord
					theCall.DoCallRecordSync(p_modelState)
				Case "WindowService.CallOwnershipChangeManager"
					Dim theCall As New CallRecord
					theCall.DoCallRecordChangeOwnership(p_modelState)
				Case "WindowService.VendorMediaImport"
					' The Using block disposes the invoice import helper before the project-file
					' import runs, so this key performs two imports in sequence on the same model
					' state.
					Using theVendorImportHelper As New Common.Helpers.DAOCore.VendorMediaImport.VendorInvoice.InvoiceFileImport
						theVendorImportHelper.ImportAllFilesForCES(p_modelState, m_UserPrivs.CoreUser)
					End Using
					Dim theVendorImport As New VendorMediaImportProjectFile
					theVendorImport.Do_Import_All_VendorMediaFile(p_modelState)
				Case "WindowService.UserActivityLogDelete"
					Dim theUserActivityLog As New UserActivityLog
					' Takes neither the model state nor privileges, so nothing from the request
					' affects which records are archived.
					theUserActivityLog.Do_ArchiveLogRecords()
				Case "WindowService.RunTotalBilling"
					Dim theBill As New BillExecution
					theBill.ExecuteTotalBill(p_modelState, m_UserPrivs)
				Case "WindowService.GetSyncRequests"
					theScriptManagement.Do_GetSyncRequests(p_modelState, m_UserPrivs)
				Case "WindowService.EWSDPerformSetDeviceSync"
					theScriptManagement.Do_EWSD_PerformSetDeviceSync(p_modelState, m_UserPrivs)
				Case "WindowService.EWSDPerformPortSync"
					theScriptManagement.Do_EWSD_PerformPortSync(p_modelState, m_UserPrivs)
				Case "WindowService.EWSDPerformKeyFeatureSync"
					theScriptManagement.Do_EWSD_PerformKeyFeatureSync(p_modelState, m_UserPrivs)
				Case "WindowService.EWSDPerformHuntGroupSync"
					theScriptManagement.Do_EWSD_PerformHuntGroupSync(p_modelState, m_UserPrivs)
				Case "WindowService.EWSDPerformSpeedDialSync"
					theScriptManagement.Do_PerformSpeedDialSync(p_modelState, m_UserPrivs)
				Case "WindowService.EWSDTimeSync"
					theScriptManagement.Do_EWSD_TimeSync(p_modelState, m_UserPrivs)
				Case "WindowService.CS2100PerformPortSync"
					theScriptManagement.Do_CS2100_PerformPortSync(p_modelState, m_UserPrivs)
				Case "WindowService.CheckORSaveSyncRunTimes"
					theScriptManagement.Do_CheckORSaveSyncRunTimes(p_modelState, m_UserPrivs)
				Case "WindowService.GetSwitchType"
					theScriptManagement.Do_GetSwitchType(p_modelState, m_UserPrivs)
				Case "WindowService.LogDeleteDate"
					theScriptManagement.Do_LogDeleteDate(p_modelState, m_UserPrivs)
				Case "WindowService.GetScriptList"
					theListingManagement.Do_GetScriptList(p_modelState, m_UserPrivs)
				Case "WindowService.AddRequest"
					theErrorManagement.Do_AddRequest(p_modelState, m_UserPrivs)
				Case "WindowService.SaveRequestIDToSyncLog"
					theScriptManagement.Do_SaveRequestIDToSwitchSyncLog_EWSD(p_modelState, m_UserPrivs)
				Case "WindowService.StatusCheck"
					theErrorManagement.Do_StatusCheck(p_modelState, m_UserPrivs)
				Case "WindowService.SaveDumpInfoToSyncLog"
					theScriptManagement.Do_SaveDumpInfoToSwitchSyncLog_EWSD(p_modelState, m_UserPrivs)
				Case "WindowService.ReportTime"
					theScriptManagement.Do_CheckReportTime(p_modelState, m_UserPrivs)
				Case "WindowService.UpdateSwitchSyncStatus"
					Dim theSync As New SwitchSyncLog
					theSync.Do_UpdateSyncStatus(p_modelState)
				Case "WindowService.ManageOverdueAccounts"
					Dim theAction As New LatePaymentActions
					' The late-payment handler's ProcessRequest dispatches on this rewritten key,
					' and p_modelState keeps it afterwards; for example
					' "WindowService.ManageOverdueAccounts" becomes
					' "LatePaymentActions.INSERT.ManageOverdueAccounts".
					p_modelState.ActionKey = "LatePaymentActions.INSERT.ManageOverdueAccounts"
					theAction.ProcessRequest(p_modelState, m_UserPrivs)
				Case "WindowService.ManageUpdateAllAccountStatus"
					Dim theAcct As New AccountStatusManagement
					' Same rewrite-then-ProcessRequest pattern: the account status handler sees
					' "AccountStatusManagement.UPDATE.AccountStatus", never the service key.
					p_modelState.ActionKey = "AccountStatusManagement.UPDATE.AccountStatus"
					theAcct.ProcessRequest(p_modelState, m_UserPrivs)
				Case "WindowService.DeliverBills"
					Dim theBill As New BillExecution
					' Bill delivery reuses BillExecution, the class behind RunTotalBilling, but
					' reaches it through ProcessRequest with a delivery key instead of a direct
					' method call.
					p_modelState.ActionKey = "BillExecution.INSERT.DeliverBill"
					theBill.ProcessRequest(p_modelState, m_UserPrivs)
				Case "WindowService.TranslateRawConnectivity"
					Dim tmp As New ConnectivityImportRawDetail
					tmp.TranslateConnectivityData(p_modelState, m_UserPrivs)
				Case "WindowService.LIST.Services"
					ListServices(p_modelState)
				Case "WindowService.UPDATE.Services"
					UpdateServices(p_modelState)
				Case "WindowService.UPDATE.Run911Interface"
					Dim theInterface911 As New Interface911
					theInterface911.Run911InterfaceFromService(p_modelState, m_UserPrivs)
				Case "WindowService.UPDATE.Run411Interface"
					Dim theInterface As New Interface411
					theInterface.Run411InterfaceFromService(p_modelState, m_UserPrivs)
				Case "WindowService.UPDATE.RepriceCalls"
					Dim theRepriceRequest As New RepriceCallsRequest
					theRepriceRequest.RepriceCallsFromService(p_modelState, m_UserPrivs)
				Case "WindowService.GetCairsSwitchPrefix"
					theScriptManagement.Do_GetCairsSwitchPrefix(p_modelState, m_UserPrivs)
				Case "WindowService.PerformSwitchSync"
					Dim theSwitchSyncHelper As New CESSwitchSyncHelper
					theSwitchSyncHelper.DoSync(p_modelState, m_UserPrivs)
				Case "WindowService.DirectoryTransferManager"
					DoDirectoryTransfer(p_modelState)
				Case "WindowService.UPDATE.ReassignAccounts"
					Dim theRequest As New ReassignAccountsRequest
					theRequest.ReassignAccountsFromService(p_modelState, m_UserPrivs)
				Case "WindowService.UPDATE.FixMismatchBilledAssignment"
					Dim theFix As New EquipmentServiceAssignedItem
					theFix.FixMisMatchBilledAssignment(p_modelState, m_UserPrivs)
				Case "WindowService.UPDATE.RemoveDuplicateAccountManagement"
					Dim theDups As New BilledAssignmentAccount
					theDups.RemoveDuplicateAccountManagement(p_modelState, m_UserPrivs)
				Case "WindowService.UserActivityLogConversion"
					Dim theConversion As New UserActivityLogConversionTask
					theConversion.RunConversion(p_modelState, m_UserPrivs)
				Case "WindowService.CheckUceStatus"
					Dim theState As New UCEState
					' The three UCE branches pass only the privileges; nothing in the model state
					' reaches them.
					theState.CheckForUceThatHasntCheckedIn(m_UserPrivs)
				Case "WindowService.UceCollectionMonitoring"
					Dim theState As New UCECollectionMonitor
					theState.CheckCollectionStatus(m_UserPrivs)
				Case "WindowService.ClearOldUceEvents"
					Dim theState As New UCEEvent
					theState.Do_ClearOldUceEvents(m_UserPrivs)
				Case "WindowService.DynamicBillingManager"
					Common.Helpers.DAOCore.Billing.DynamicBilling.DynamicBillingManager.CheckForAndRunBilling(p_modelState)
				Case "WindowService.CiscoSwitchSync"
					Unique.SwitchAPI.Cisco.CiscoSync.ManageSync(p_modelState, m_UserPrivs.CoreUser)
				' Makes exactly the same call as the CiscoSwitchSync branch; the model state,
				' which still carries its original key, is the only input that differs between the
				' two.
				Case "WindowService.CiscoChangesOnlySwitchSync"
					Unique.SwitchAPI.Cisco.CiscoSync.ManageSync(p_modelState, m_UserPrivs.CoreUser)
				Case "WindowService.CiscoRegistrationSync"
					Unique.SwitchAPI.Cisco.CiscoRegistrationSync.DoSync(p_modelState)
				Case "WindowService.AS5300SwitchSync"
					Unique.SwitchAPI.AS5300.AS5300Sync.ManageSync(p_modelState)
				Case "WindowService.CALTETIXSwitchSync"
					Unique.SwitchAPI.CALTETIX.CALTETIXSync.ManageSync(p_modelState, m_UserPrivs.CoreUser)
				Case "WindowService.AvayaSipSync"
					Unique.SwitchAPI.Avaya.AvayaSipSync.DoAllAvayaSipSyncs(p_modelState)
				Case "WindowService.AvayaDataSync"
					Unique.Framework.StandardSets.Sync.Avaya.AvayaSyncManager.DoAvayaDataSync(p_modelState, m_UserPrivs.CoreUser)
				Case "WindowService.LegacyToStandardRecordSync"
					Unique.Framework.StandardSets.Sync.LegacyToStandardSync.LegacyToStandardSync.DoSync(p_modelState, m_UserPrivs.CoreUser)
				Case "WindowService.StandardDirectorySync"
					Unique.Framework.StandardDirectory.SyncManager.ManageSync(p_modelState)
				Case "WindowService.WorkOrderExternalSystemSync"
					Dim theExternalSync As New WorkOrderExternalSystemSync
					' Runs with no arguments, so neither the model state nor the privileges reach
					' the external sync.
					theExternalSync.RunSync()
				Case "WindowService.WorkOrderMetrics"
					Unique.WorkOrder.Metrics.DoMetrics(p_modelState, m_UserPrivs.CoreUser)
				Case "WindowService.ManagePreventiveMaintenanceJobs"
					Unique.Framework.PreventiveMaintenanceJob.Data.StandardActions.ManageCESProcess(p_modelState, m_UserPrivs.CoreUser)
				Case "WindowService.StandardReports"
					Unique.Framework.StandardReports.Data.StandardActions.ManageCESProcess(p_modelState)
				Case "WindowService.SyncAccountsWithCustomerCode"
					Common.Helpers.DAOCore.Billing.DynamicBilling.Maintenance.CustomerCodeSyncHelper.ManageCESProcess(p_modelState)
				Case "WindowService.GlobalSearchSync"
					' Ignores the model state entirely; the only input is the literal False.
					CairsNetSolrUtility.PerformFullImport(False)
				Case "WindowService.UpdateCESMonitor"
					Me.UpdateCESMonitor(p_modelState)
				Case "WindowService.AliFileTransfer"
					Unique.SwitchAPI.AliFileTransfer.AliFileTransferDTO.ManageFileTranfer(p_modelState)
				Case "WindowService.CallRecordAutoArchive"
					Dim theArchive As New Unique.Framework.CallRecord.CallRecordAutoArchive
					theArchive.ExecuteAutoArchive(p_modelState)
				Case "WindowService.CallRecordArchiveMigration"
					Dim theArchive As New Unique.Framework.CallRecord.CallRecordAutoArchive
					theArchive.ExecuteArchiveMigration(p_modelState)
				Case "WindowService.NetToolsClient"
					Unique.NetworkTools.NetToolsClient.ProcessAction(p_modelState)
				Case "WindowService.CustomReportDistribution"
					Unique.Framework.CustomReport.DistributeReportCESProcess.DoProcess(p_modelState, m_UserPrivs.CoreUser)
				Case "WindowService.MetadataImportManager"
					Unique.Meta.DBTool.MoveMetadataCESProcess.MoveMetadataBetweenTables(p_modelState)
				Case "WindowService.CESRepairManager"
					Dim repair As New CESRepairs
					' Rewritten like the other ProcessRequest branches so CESRepairs dispatches to
					' its repair action.
					p_modelState.ActionKey = "CESRepairs.UPDATE.RunRepairs"
					repair.ProcessRequest(p_modelState, m_UserPrivs)
				Case "WindowService.RemedyTicketManagement"
					Dim theRemedy As New RemedyCES
					theRemedy.RunFromService(p_modelState, m_UserPrivs)
				Case "WindowService.CleanupOldLogs"
					Unique.Framework.CESService.LoggingCleanupCES.RunCESProcess(p_modelState)
				Case "WindowService.CollectRawData"
					Unique.Framework.Collect.CollectRawDataCESProcess.RunProcess(p_modelState)
				Case "WindowService.ProcessRawData"
					Unique.Framework.Collect.ProcessRawDataCESProcess.RunProcess(p_modelState)
				' Any key not listed, including one that differs only slightly in spelling, falls
				' through to the base class handling.
				Case Else
					MyBase.ManageCustomActionKey(p_modelState)
			End Select

		End Sub

		''' <summary>
		''' Rewrites the key to "CESMonitor.UPDATE" before handing over, so callers see that key on
		''' the model state afterwards.
		''' </summary>
		Private Sub UpdateCESMonitor(p_modelState As Utilities.ModelState)
			p_modelState.ActionKey = "CESMonitor.UPDATE"
			Dim theSync As New CESMonitor
			theSync.ProcessRequest(p_modelState, m_UserPrivs)
		End Sub

		''' <summary>
		''' Thin wrapper, kept as a method so the dispatcher calls it by name; the phone book
		''' routine receives the untouched model state.
		''' </summary>
		Private Sub DoDirectoryTransfer(p_modelState As Utilities.ModelState)
			Unique.Framework.PhoneBook.StandardActions.SyncSwitchDirectory(p_modelState)
		End Sub

		''' <summary>
		''' Reads the whole service configuration table and publishes it under the "DataSet" key,
		''' replacing any earlier entry there.
		''' </summary>
		Private Sub ListServices(p_modelState As Utilities.ModelState)
			Dim serviceRecord As New Common.Schema.ServiceManagerConfiguration
			' The table name comes from the schema class, so the returned table carries the same
			' name UpdateServices later looks up.
			Dim dt As DataTable = DoSelectWithoutDisplay(serviceRecord.TableName, False)
			Dim ds As New DataSet
			' ADO.NET allows a DataTable in only one DataSet at a time; Tables.Add throws if dt
			' already belongs to another.
			ds.Tables.Add(dt)
			p_modelState.HashTable("DataSet") = ds
		End Sub

		''' <summary>
		''' Writes back a table shaped like ListServices output, so a caller can list, edit the rows
		''' in place and send the same DataSet back.
		''' </summary>
		Private Sub UpdateServices(p_modelState As Utilities.ModelState)
			Dim serviceRecord As New Common.Schema.ServiceManagerConfiguration
			' Requires a "DataSet" entry holding a DataSet; the code does not check whether the
			' entry or the named table is present before using them.
			Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
			' The lookup goes by the schema's table name, so a DataSet whose table was renamed or
			' built under another name will not be found here.
			Dim dt As DataTable = ds.Tables(serviceRecord.TableName)
			DoUpdateWithoutDisplay(dt)
		End Sub

		''' <summary>
		''' Friend scope limits callers to this assembly; the call goes straight to the shared
		''' service manager helper with the given service name and does not read any state of this
		''' instance.
		''' </summary>
		Friend Sub SetServiceRecordToRunProcessNow(serviceName As String)
			Unique.CAIRS.Common.Helpers.DAOCore.CESServiceManager.StandardActions.SetServiceRecordToRunNow(serviceName)
		End Sub

	End Class

End Namespace
