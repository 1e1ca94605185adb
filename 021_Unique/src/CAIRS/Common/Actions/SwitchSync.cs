using System.Collections;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Permission-key group for reconciling records with phone switches. Every key is ClassName
	/// followed by a dotted path. For example, GetSyncRequests is
	/// "SwitchSync.SELECT.GETSYNCREQUESTS".
	/// </summary>
	public class SwitchSync : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic
	{
		#region 7.10.4 Project Code Actions
		/// <summary>
		/// This is the prefix of every key in this class. These are const fields, so C# copies
		/// their values into each referencing assembly at compile time. After changing a value
		/// here, those assemblies must be rebuilt, or they keep the old string.
		/// </summary>
		public const string ClassName = "SwitchSync";
		/// <summary>
		/// These are the six base keys that the interface properties return. Every project key
		/// below is built from one of them, so editing a base value renames every key derived from
		/// it.
		/// </summary>
		public const string Insert = ClassName + ".INSERT";
		public const string InsertBegin = ClassName + ".INSERT.BEGIN";
		public const string Update = ClassName + ".UPDATE";
		public const string Delete = ClassName + ".DELETE";
		public const string List = ClassName + ".LIST";
		public const string Select = ClassName + ".SELECT";

		/// <summary>
		/// Each project key extends a base key: Select and List for reads, Update for changes.
		/// Removals such as DeleteSet and DeleteButtonOnSet are built on Update here, not Delete.
		/// </summary>
		public const string CheckProfileSwitchAssociations = Select + ".CHECKPROFILESWITCHASSOCIATIONS";
		public const string GetSyncRequests = Select + ".GETSYNCREQUESTS";
		public const string CheckORSaveSyncRunTimes = Update + ".CHECKORSAVESYNCRUNTIMES";
		public const string GetSwitchType = Select + ".GETSWITCHTYPE";
		public const string SaveRequestIDToSwitchSyncLog_EWSD = Update + ".SAVEREQUESTIDTOSWITCHSYNCLOG_EWSD";
		public const string SaveOptionalParametersToSwitchSyncLog_EWSD = Update + ".SAVEOPTIONALPARAMETERSTOSWITCHSYNCLOG_EWSD";
		public const string VerifyNumberPlan = Select + ".VERIFYNUMBERPLAN";
		public const string CreateMissingSyncScheduleTypes = Update + ".CREATEMISSINGSYNCSCHEDULETYPES";
		public const string DisplayCairsandSwitchSync = Select + ".DISPLAYCAIRSANDSWITCHSYNC";
		public const string FindSupplementalData = Select + ".FINDSUPPLEMENTALDATA";
		public const string RecreateTypeTemplateDropDown = List + ".RECREATETYPETEMPLATEDROPDOWN";
		public const string RecreateTemplateDropDown = List + ".RECREATETEMPLATEDROPDOWN";
		/// <summary>
		/// The constant name and its value spell the last word differently. The key is the value,
		/// "SwitchSync.SELECT.VERIFYDIRECTORYASSIGNMENT", so renaming the constant alone leaves the
		/// key unchanged.
		/// </summary>
		public const string VerifyDirectoryAssignement = Select + ".VERIFYDIRECTORYASSIGNMENT";

		// EWSD SET Device
		public const string EWSD_SetDeviceOutOfSync = List + ".EWSDSETDEVICEOUTOFSYNC"; // display out of sync records in the report for device
		public const string EWSD_SetDeviceInSync = List + ".EWSDSETDEVICEINSYNC"; // display In sync records in the report for device
		public const string EWSD_PerformSetDeviceSync = Update + ".EWSDPERFORMSETDEVICESYNC"; // performs Sync for Device
		/// <summary>
		/// The value ends in CHECKSETDEVICESYNC rather than the constant's name, so the key is
		/// "SwitchSync.UPDATE.EWSDCHECKSETDEVICESYNC".
		/// </summary>
		public const string EWSD_CheckSetDeviceRecord = Update + ".EWSDCHECKSETDEVICESYNC"; // Mark all cairs record for Device InSync = 1
		public const string EWSD_SetDeviceUpdateRecord = Update + ".EWSDSETDEVICEUPDATERECORD"; // update Info on Switch for Device
		public const string EWSD_SetDeviceUpdateMultipleRecords = Update + ".EWSDSETDEVICEUPDATEMULTIPLERECORDS"; // update Info on Switch for Multiple Device
		public const string EWSD_RemoteDNUpdateRecord = Update + ".EWSDREMOTEDNUPDATERECORD"; // update Info on Switch for remote DN record, same 
		public const string DeleteSet = Update + ".DELETESET"; // delete set from switch
		public const string DeleteButtonOnSet = Update + ".DELETEBUTTONONSET"; // delete button on set from switch

		// EWSD Possible Matching Records for SetDevice
		public const string EWSD_GetPossibleMatchingCairsRecForSetSync = Select + ".GETPOSSIBLEMATCHINGCAIRSRECFORSETSYNC"; // get possible Matching Cairs Records
		public const string EWSD_GetPossibleMatchingSwitchRecForSetSync = Select + ".GETPOSSIBLEMATCHINGSWITCHRECFORSETSYNC"; // get possible matching Switch records
		public const string EWSD_FindPossibleMatchingCairsRecForSetSync = Select + ".FINDPOSSIBLEMATCHINGCAIRSRECFORSETSYNC"; // find Matching Cairs Records
		public const string EWSD_FindPossibleMatchingSwitchRecForSetSync = Select + ".FINDPOSSIBLEMATCHINGSWITCHRECFORSETSYNC"; // find matching Switch records


		// EWSD Port Side
		public const string EWSD_PortOutOfSync = List + ".EWSDPORTOUTOFSYNC"; // display out of sync records in the report for device
		public const string EWSD_PortInSync = List + ".EWSDPORTINSYNC"; // display In sync records in the report for device
		public const string EWSD_PerformPortSync = Update + ".EWSDPERFORMPORTSYNC"; // performs Sync for Device
		public const string EWSD_PortUpdateRecord = Update + ".EWSDPORTUPDATERECORD"; // update Info on Switch for Device
		public const string EWSD_PortUpdateMultipleRecords = Update + ".EWSDPORTUPDATEMULTIPLERECORDS"; // update Info on Switch for Multiple device
		public const string GetPortGroup = Select + ".GETPORTGROUP"; // get Port Group  info for eliminating port group from list
		public const string EWSD_PortDeleteRecords = Update + ".EWSDPORTDELETERECORDS"; // delete Info on Switch for Multiple device

		// EWSD KeyFeature
		public const string EWSD_KeyFeatureOutOfSync = List + ".EWSDKEYFEATUREOUTOFSYNC"; // display out of sync records in the report for device
		public const string EWSD_KeyFeatureInSync = List + ".EWSDKEYFEATUREINSYNC"; // display In sync records in the report for device
		public const string EWSD_PerformKeyFeatureSync = Update + ".EWSDPERFORMKEYFEATURESYNC"; // performs Sync for Device
		public const string EWSD_KeyFeatureUpdateRecord = Update + ".EWSDKEYFEATUREUPDATERECORD"; // update Info on Switch for Device
		public const string EWSD_KeyFeatureUpdateMultipleRecords = Update + ".EWSDKEYFEATUREUPDATEMULTIPLERECORDS"; // update Info on Switch for Multiple device
		/// <summary>
		/// This resolves to "SwitchSync.UPDATE.EWSDEWSDDELETEKEYFEATURERECORDS". That exact text is
		/// the key, whatever the constant is called.
		/// </summary>
		public const string EWSD_DeleteKeyFeatureRecords = Update + ".EWSDEWSDDELETEKEYFEATURERECORDS"; // delete Key Feature records on Switch side
		public const string EWSD_FKMUpdateCurrentSets = Update + ".EWSDFKMUPDATECURRENTSETS"; // update delete Set entry for merge sets due to key feature sync

		// EWSD Hunt Group
		public const string EWSD_HuntGroupOutOfSync = List + ".EWSDHUNTGROUPOUTOFSYNC"; // display out of sync records in the report for device
		public const string EWSD_HuntGroupInSync = List + ".EWSDHUNTGROUPINSYNC"; // display In sync records in the report for device
		public const string EWSD_PerformHuntGroupSync = Update + ".EWSDPERFORMHUNTGROUPSYNC"; // performs Sync for Device
		public const string EWSD_HuntGroupUpdateRecord = Update + ".EWSDHUNTGROUPUPDATERECORD"; // update Info on Switch for Device
		public const string EWSD_HuntGroupUpdateMultipleRecords = Update + ".EWSDHUNTGROUPUPDATEMULTIPLERECORDS"; // update Info on Switch for Multiple device
		public const string EWSD_HuntGroupDeleteRecord = Update + ".EWSDHUNTGROUPDELETERECORD"; // delete Info on Switch for Multiple device

		// EWSD Speed Dial
		public const string EWSD_SpeedDialOutOfSync = List + ".EWSDSPEEDDIALOUTOFSYNC"; // display out of sync records in the report for device
		public const string EWSD_SpeedDialInSync = List + ".EWSDSPEEDDIALINSYNC"; // display In sync records in the report for device
		public const string EWSD_PerformSpeedDialSync = Update + ".EWSDPERFORMSPEEDDIALSYNC"; // performs Sync for Device
		public const string EWSD_SpeedDialUpdateRecord = Update + ".EWSDSPEEDDIALUPDATERECORD"; // update Info on Switch for Device
		public const string EWSD_SpeedDialUpdateMultipleRecords = Update + ".EWSDSPEEDDIALUPDATEMULTIPLERECORDS"; // update Info on Switch for Multiple device
		// EWSD Time Sync
		public const string EWSD_TimeSync = Update + ".EWSDTIMESYNC"; // performs Date time Sync for switch component

		#region EWSD SWITCH ACTIONS
		// CS2100 Port Side
		public const string CS2100_PerformPortSync = Update + ".CS2100PERFORMPORTSYNC"; // performs Sync for Device
		public const string CS2100_PortOutOfSync = List + ".CS2100PORTOUTOFSYNC"; // display out of sync records in the report for device
		public const string CS2100_PortInSync = List + ".CS2100PORTINSYNC"; // display In sync records in the report for device
		public const string CS2100_PortUpdateRecord = Update + ".CS2100PORTUPDATERECORD"; // update Info on Switch for Device
		public const string CS2100_PortUpdateMultipleRecords = Update + ".CS2100PORTUPDATEMULTIPLERECORDS"; // update Info on Switch for Multiple device
		public const string CS2100_PortDeleteRecords = Update + ".CS2100PORTDELETERECORDS"; // delete Info on Switch for Multiple device
		// AVAYA Port Side
		public const string Avaya_PerformPortSync = Update + ".AVAYAPERFORMPORTSYNC"; // performs Sync for Device
		public const string Avaya_PortOutOfSync = List + ".AVAYAPORTOUTOFSYNC"; // display out of sync records in the report for device
		public const string Avaya_PortInSync = List + ".AVAYAPORTINSYNC"; // display In sync records in the report for device
		public const string Avaya_PortUpdateRecord = Update + ".AVAYAPORTUPDATERECORD"; // update Info on Switch for Device
		public const string Avaya_PortUpdateMultipleRecords = Update + ".AVAYAPORTUPDATEMULTIPLERECORDS"; // update Info on Switch for Multiple device
		#endregion


		// General Switch Sync Actions
		public const string CheckRequestStatus = Update + ".CHECKREQUESTSTATUS";
		/// <summary>
		/// This shares its name with the SwitchSyncLog_EWSD class but is an Update key of this
		/// class: "SwitchSync.UPDATE.SWITCHSYNCLOG_EWSD".
		/// </summary>
		public const string SwitchSyncLog_EWSD = Update + ".SWITCHSYNCLOG_EWSD";
		public const string ImportLog = Update + ".IMPORTLOG";
		public const string LogDeleteDate = Select + ".LOGDELETEDATE";
		public const string PortGetImportValues = Update + ".PORTGETIMPORTVALUES";
		/// <summary>
		/// These last two suffixes are mixed case while the rest are upper case. The key is the
		/// text exactly as written, for example "SwitchSync.SELECT.SyncFromExistingReport".
		/// </summary>
		public const string SyncFromExistingReport = Select + ".SyncFromExistingReport";
		public const string GetCairsSwitchPrefix = Select + ".GetCairsSwitchPrefix";

		#region IActionClass Members

		/// <summary>
		/// The interface key properties return the base constants unchanged, so an instance and a
		/// static reference yield the same strings.
		/// </summary>
		public string DeleteKey
		{
			get
			{
				return Delete;
			}
		}

		public string InsertBeginKey
		{
			get
			{
				return InsertBegin;
			}
		}

		public string InsertKey
		{
			get
			{
				return Insert;
			}
		}

		public string ListKey
		{
			get
			{
				return List;
			}
		}

		public string SelectKey
		{
			get
			{
				return Select;
			}
		}

		public string UpdateKey
		{
			get
			{
				return Update;
			}
		}

		#endregion

		#region IActionBasic Members

		public string ActionGroupName
		{
			// The display name is derived from the runtime type name, so renaming the class
			// changes what users see, and a subclass would report its own name.
			get { return Unique.Utilities.StringManip.FormatVariableNameForDisplay(GetType().Name); }
		}

		/// <summary>
		/// Builds a new table on every call, so a caller may modify the result without affecting
		/// later calls. Standard keys come from the helper first. Project keys are added only when
		/// includeSubActions is true.
		/// </summary>
		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable actionHashTable = new Hashtable();

			// Standard Actions
			AddBasic.AddBasicActionsToHashTable(actionHashTable, this, includeSubActions);

			// Project Actions
			if (includeSubActions == true)
			{
				// Every project action here is registered for all three layers: Facade, DAO and
				// Model. A new constant above also needs its own line in this block to be added
				// here.
				AddBasic.AddActionToHashTable(actionHashTable, CheckProfileSwitchAssociations, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

				AddBasic.AddActionToHashTable(actionHashTable, GetSyncRequests, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, CheckORSaveSyncRunTimes, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, GetSwitchType, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, SaveRequestIDToSwitchSyncLog_EWSD, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, SaveOptionalParametersToSwitchSyncLog_EWSD, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, VerifyNumberPlan, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, CreateMissingSyncScheduleTypes, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, DisplayCairsandSwitchSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, FindSupplementalData, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, RecreateTypeTemplateDropDown, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, RecreateTemplateDropDown, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, VerifyDirectoryAssignement, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

				// EWSD SET Device
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_SetDeviceOutOfSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_SetDeviceInSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_PerformSetDeviceSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_CheckSetDeviceRecord, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_SetDeviceUpdateRecord, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_SetDeviceUpdateMultipleRecords, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_RemoteDNUpdateRecord, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, DeleteSet, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, DeleteButtonOnSet, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

				// EWSD Possible Matching Records for SetDevice
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_GetPossibleMatchingCairsRecForSetSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_GetPossibleMatchingSwitchRecForSetSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_FindPossibleMatchingCairsRecForSetSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_FindPossibleMatchingSwitchRecForSetSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

				// EWSD Port
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_PortOutOfSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_PortInSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_PerformPortSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_PortUpdateRecord, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_PortUpdateMultipleRecords, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, GetPortGroup, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_PortDeleteRecords, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

				// EWSD KEYFEATURE
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_KeyFeatureOutOfSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_KeyFeatureInSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_PerformKeyFeatureSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_KeyFeatureUpdateRecord, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_KeyFeatureUpdateMultipleRecords, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_DeleteKeyFeatureRecords, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_FKMUpdateCurrentSets, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

				// EWSD HUNT GROUP
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_HuntGroupOutOfSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_HuntGroupInSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_PerformHuntGroupSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_HuntGroupUpdateRecord, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_HuntGroupUpdateMultipleRecords, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, EWSD_HuntGroupDeleteRecord, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

				// EWSD TIME SYNC
				AddBasic.AddActionToHashTable(actionHashTable, Unique.CAIRS.Common.Actions.SwitchSync.EWSD_TimeSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });

				#region EWSD SWITCH ACTIONS
				// 2100 PORT SIDE
				AddBasic.AddActionToHashTable(actionHashTable, CS2100_PerformPortSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, CS2100_PortOutOfSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, CS2100_PortInSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, CS2100_PortUpdateRecord, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, CS2100_PortUpdateMultipleRecords, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, CS2100_PortDeleteRecords, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				// AVAYA PORT SIDE
				AddBasic.AddActionToHashTable(actionHashTable, Avaya_PerformPortSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, Avaya_PortOutOfSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, Avaya_PortInSync, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, Avaya_PortUpdateRecord, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, Avaya_PortUpdateMultipleRecords, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				#endregion

				// General Switch Sync Actions
				AddBasic.AddActionToHashTable(actionHashTable, CheckRequestStatus, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				// The qualified name resolves to this class's constant, not to the
				// SwitchSyncLog_EWSD class of the same name.
				AddBasic.AddActionToHashTable(actionHashTable, Unique.CAIRS.Common.Actions.SwitchSync.SwitchSyncLog_EWSD, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, ImportLog, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, LogDeleteDate, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, PortGetImportValues, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, SyncFromExistingReport, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, GetCairsSwitchPrefix, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
			}

			return actionHashTable;
		}

		#endregion
		#endregion
		// End of 7.10.4 Project Code

	}
}
