/*
 * Declares the string keys for the Maintenance action group and builds the table that registers
 * those keys with their execution stages. Most constant values are the group name, a dot and an
 * operation name, some with an extra LIST or Subscriber segment, and callers refer to the
 * constants rather than repeating the text. GetAllActions creates a new Hashtable on each call and
 * fills it one key at a time through AddBasic. Nearly every key gets the Facade, DAO and Model
 * stages in that order; two keys are registered differently. The class implements only
 * IActionClass, so it has none of the insert, update, delete, list or select key properties of the
 * CALTETIX action classes, and it does not call AddBasicActionsToHashTable.
 */
using System;
using System.Collections;
using Unique.CoreBase.ActionBase;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Action Class Maintenance
    /// </summary>
    public class Maintenance : IActionClass
    {
		#region Class Action Constants
		/// <summary>
		/// Plain group name without an operation suffix; the action keys below add their operation
		/// after this prefix.
		/// </summary>
		public const string ClassName = "Maintenance";
        /// <summary>
        /// Each constant below is an action identifier; only those passed to AddBasic in
        /// GetAllActions end up in the returned table.
        /// </summary>
        public const string GetOrgsForTCO = "Maintenance.GetOrgsForTCO";
        public const string GetSPUserByEmailAddress = "Maintenance.GetSPUserByEmailAddress"; //CA-6235
		public const string GetVisibleSitesForPortal = "Maintenance.GetVisibleSitesForPortal";
		public const string GetDropdownSiteByPrivs = "Maintenance.GetDropdownSiteByPrivs";
		public const string GetVisibleBuildingsForPortal = "Maintenance.GetVisibleBuildingsForPortal";
		public const string GetVisibleOrgsForPortal = "Maintenance.GetVisibleOrgsForPortal";
		public const string GetVisibleOrgPeerList = "Maintenance.GetVisibleOrgPeerList";
		/// <summary>
		/// TestDatabaseConnection, VersionList, GetDAOVersion and GetDatabaseVersion are all
		/// registered below with the full Facade, DAO and Model sequence.
		/// </summary>
		public const string TestDatabaseConnection = "Maintenance.TestDatabaseConnection";
		public const string VersionList = "Maintenance.VersionList";
		public const string SiteTree = "Maintenance.SiteTree";
		public const string RMgrSiteList = "Maintenance.RMgrSiteList";
		/// <summary>
		/// UserLogin and UserLogOut are registered next to each other in GetAllActions, both with
		/// the three-stage sequence.
		/// </summary>
		public const string UserLogin = "Maintenance.UserLogin";
		public const string UserLogOut = "Maintenance.UserLogOut";		
		public const string SystemCheckDefaults = "Maintenance.SystemCheckDefaults";
		/// <summary>
		/// The three system setting keys (select, single value, by category) plus
		/// GetAllSystemSettings are registered separately, so each needs its own AddBasic line if
		/// another is added.
		/// </summary>
		public const string SystemSettingSelect = "Maintenance.SystemSettingSelect";
		public const string GetSystemSettingValue = "Maintenance.GetSystemSettingValue";
		public const string GetSystemSettingByCategory = "Maintenance.GetSystemSettingByCategory";
		public const string UpdateOfficialStatus = "MaintenanceUpdateOfficialStatus";
		public const string ServiceExceptionLogInsert = "Maintenance.ServiceExceptionLogInsert";
		public const string GetDAOVersion = "Maintenance.GetDAOVersion";
		public const string GetDatabaseVersion = "Maintenance.GetDatabaseVersion";
		public const string GetBillStatementFolders = "Maintenance.GetBillStatementFolders";
		public const string GetAutoNumberSetting = "Maintenance.GetAutoNumberSetting";        
        /// <summary>
        /// Registered with the Facade stage alone, unlike almost every other key in this class.
        /// </summary>
        public const string PerformMultipleActions = "Maintenance.PerformMultipleActions";//CA-6300
		/// <summary>
		/// Reserve operations come as a trio (add, check, remove) and all three are registered with
		/// the same stage sequence.
		/// </summary>
		public const string AddToReserve					= "Maintenance.AddToReserve";
		public const string CheckReserve					= "Maintenance.CheckReserve";
		public const string RemoveFromReserve					= "Maintenance.RemoveFromReserve";
		/// <summary>
		/// Keys in this block carry a LIST segment after the group name, for example
		/// "Maintenance.LIST.SwitchBySite", so they share that prefix form with the LIST keys of
		/// other action classes.
		/// </summary>
		public const string SwitchBySiteList				= "Maintenance.LIST.SwitchBySite";
		public const string BldgBySiteList				= "Maintenance.LIST.BuildingBySite";
		public const string DirectoryBuildingName = "Maintenance.LIST.DirectoryBuildingName";
		public const string BldgAndSiteList				= "Maintenance.LIST.BuildingAndSite";
		public const string BuildingSiteView				= "Maintenance.LIST.BuildingSiteView";
		public const string SubscriberUnOfficialText = "Maintenance.SubscriberUnOfficialText";
		public const string SubscriberOfficialText = "Maintenance.SubscriberOfficialText";
		/// <summary>
		/// The Subscriber keys use the INSERT.BEGIN, INSERT and SELECT suffixes that the CALTETIX
		/// classes use for their basic actions, but here they sit under a Subscriber segment and
		/// are registered by hand.
		/// </summary>
		public const string SubscriberInsertBegin = "Maintenance.Subscriber.INSERT.BEGIN";
		public const string SubscriberInsert = "Maintenance.Subscriber.INSERT";
		/// <summary>
		/// The value ends in Subscriber.SELECT; code that matches on the string sees a select key,
		/// whatever the constant is called.
		/// </summary>
		public const string SubscriberGetPassword					= "Maintenance.Subscriber.SELECT";
		public const string SubscriberAuthorized = "Maintenance.SubscriberAuthorized";
		public const string SubscriberRegisterEnabled = "Maintenance.SubscriberRegisterEnabled";
		public const string SubscriberOfficialRegister = "Maintenance.SubscriberOfficialRegister";
		public const string SubscriberUnOfficialRegister = "Maintenance.SubscriberUnOfficialRegister";
		public const string AttachFileTypeList				= "Maintenance.AttachFileTypeList";
		public const string SendEmail			= "Maintenance.SendEmail";
		public const string SaveUserDisplay = "Maintenance.SaveUserDisplay";
		/// <summary>
		/// The three organization list keys are distinct strings (OrgListAll, OrgListBySelection,
		/// OrgListByAccount), and each is registered in GetAllActions.
		/// </summary>
		public const string OrganizationListAll = "Maintenance.OrgListAll";
		public const string OrganizationListBySelection = "Maintenance.OrgListBySelection";		
		public const string GetAllSystemSettings = "Maintenance.GetAllSystemSettings";
		public const string ConversionExpirationWarningCheck = "Maintenance.ConversionExpirationWarningCheck";
		//CA-1589 - Organization being used as a Combo source
		public const string OrganizationListByAccount = "Maintenance.OrgListByAccount";
		/// <summary>
		/// Record lock handling: UnlockRecord and CleanUpOldLockedRecords are both registered with
		/// the three-stage sequence.
		/// </summary>
		public const string UnlockRecord = "Maintenance.UnlockRecord";
		public const string CleanUpOldLockedRecords = "Maintenance.CleanUpOldLockedRecords";
		/// <summary>
		/// Heartbeat and service manager lookups are registered together near the end of
		/// GetAllActions.
		/// </summary>
		public const string UpdateOrAddNewRecordForHeartbeat = "Maintenance.UpdateOrAddNewRecordForHeartbeat";
		public const string GetServiceManagerRecordByName = "Maintenance.GetServiceManagerRecordByName";
		//A-2471
		public const string LoadAdminFormLayout = "Maintenance.LoadAdminFormLayout";
		/// <summary>
		/// Admin and shared form layout loading each have their own key and registration.
		/// </summary>
		public const string LoadSharedFormLayout = "Maintenance.LoadSharedFormLayout";
		public const string FailureNotificationCheck = "Maintenance.FailureNotificationCheck";
		public const string UpdateSystemInitDone = "Maintenance.UpdateSystemInitDone";
		public const string ServerSideEventMonitor = "Maintenance.ServerSideEventMonitor";
		public const string CheckForPreventiveMaintenanceJobNotifications = "Maintenance.CheckForPreventiveMaintenanceJobNotifications";
        /// <summary>
        /// CA-6227
        /// </summary>
        public const string LoadMetadata = "Maintenance.LoadMetadata";
        /// <summary>
        /// Registered through AddActionStandard rather than with an explicit stage list.
        /// </summary>
        public const string LoadSchemaMetadata = "Maintenance.LoadSchemaMetadata";
        public const string LoadAllCaptions = "Maintenance.LoadAllCaptions";
        public const string LoadReportList = "Maintenance.LoadReportList";
        public const string GenerateCustomReport = "Maintenance.GenerateCustomReport";
        /// <summary>
        /// RecordLayoutInitialize is registered below with the Facade, DAO and Model stages.
        /// </summary>
        public const string RecordLayoutInitialize = "Maintenance.RecordLayoutInitialize";
        public const string RecordLayoutUpdateForUser = "Maintenance.RecordLayoutUpdateForUser";
        //End CA-6227
        public const string CustomReportCreateFileFromGroup = "Maintenance.CustomReportCreateFileFromGroup";

        /// <summary>
        /// CA-6235
        /// </summary>
        public const string SiteList = "Maintenance.LIST.SiteWithStandardSearch";

        /// <summary>
        /// The display name of this action group, formatted from the class name.
        /// </summary>
        public string ActionGroupName
		{
			// Uses the runtime type, so a subclass would report its own formatted class name, not
			// "Maintenance".
			get{return Unique.Utilities.StringManip.FormatVariableNameForDisplay(this.GetType().Name);}
		}
		#endregion

		#region Public Methods

		/// <summary>
		/// Returns a list of all the default Actions for this class with the
		/// default Execution sequence defined.  Override the method to customize
		/// your own list of Actions.
		/// </summary>
		/// <param name="includeSubActions"></param>
		/// <returns>List</returns>
		public Hashtable GetAllActions( bool includeSubActions )
		{
			// A fresh table per call, so callers can add to or change the result without affecting
			// later calls.
			Hashtable htbTemp = new Hashtable();

            // Each call takes the table, the action key, and then the stages in the order Facade,
            // DAO, Model; that argument order gives the execution sequence for the key.
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetOrgsForTCO, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetSPUserByEmailAddress, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.SubscriberGetPassword, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetVisibleSitesForPortal, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetDropdownSiteByPrivs, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetVisibleBuildingsForPortal, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetVisibleOrgsForPortal, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetVisibleOrgPeerList, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.TestDatabaseConnection, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.VersionList, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SiteTree, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.RMgrSiteList, Execute.Facade, Execute.DAO, Execute.Model);
			// Login and logout follow the same three-stage path as the lookups above them.
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.UserLogin, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.UserLogOut, Execute.Facade, Execute.DAO, Execute.Model);			
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SystemCheckDefaults, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SystemSettingSelect, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SendEmail, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.UpdateOfficialStatus, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.ServiceExceptionLogInsert, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetAutoNumberSetting, Execute.Facade, Execute.DAO, Execute.Model);            
            // Only the Facade stage is passed here, so this key gets no DAO or Model step of its
            // own when it is dispatched.
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.PerformMultipleActions, Execute.Facade);  //CA-6300
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.AddToReserve, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.CheckReserve, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.RemoveFromReserve, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SwitchBySiteList, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.BldgBySiteList, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.DirectoryBuildingName, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.BldgAndSiteList, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.BuildingSiteView, Execute.Facade, Execute.DAO, Execute.Model);
			// Subscriber insert and insert-begin are registered as separate entries even though
			// their keys share the Maintenance.Subscriber.INSERT prefix.
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SubscriberInsert, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SubscriberInsertBegin, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SubscriberAuthorized, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SubscriberRegisterEnabled, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SubscriberOfficialRegister, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SubscriberUnOfficialRegister, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SubscriberOfficialText, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SubscriberUnOfficialText, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SaveUserDisplay, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.AttachFileTypeList, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.OrganizationListAll, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.OrganizationListBySelection, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.OrganizationListByAccount, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetAllSystemSettings, Execute.Facade, Execute.DAO, Execute.Model);			
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.ConversionExpirationWarningCheck, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetSystemSettingValue, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetSystemSettingByCategory, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.UnlockRecord, Execute.Facade, Execute.DAO, Execute.Model);			
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.CleanUpOldLockedRecords, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetDAOVersion, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetDatabaseVersion, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetBillStatementFolders, Execute.Facade, Execute.DAO, Execute.Model); //CA-1734
			// SiteList resolves to "Maintenance.LIST.SiteWithStandardSearch", so it takes the LIST
			// form even though its constant is declared after the others.
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.SiteList, Execute.Facade, Execute.DAO, Execute.Model);

			// Heartbeat, service manager, form layout, notification and monitoring keys are
			// registered from here on with the same three-stage sequence.
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.UpdateOrAddNewRecordForHeartbeat, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.GetServiceManagerRecordByName, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.LoadAdminFormLayout, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.LoadSharedFormLayout, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.FailureNotificationCheck, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.UpdateSystemInitDone, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.ServerSideEventMonitor, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(htbTemp, Maintenance.CheckForPreventiveMaintenanceJobNotifications, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.LoadMetadata, Execute.Facade, Execute.DAO, Execute.Model);
            // The only key in this method registered through AddActionStandard; its stages come
            // from that helper rather than from arguments given here.
            AddBasic.AddActionStandard(htbTemp, Maintenance.LoadSchemaMetadata); //CA-6301
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.LoadAllCaptions, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.LoadReportList, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.GenerateCustomReport, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.RecordLayoutInitialize, Execute.Facade, Execute.DAO, Execute.Model);
            // The last registration; a new Maintenance key needs its own line here, or it stays
            // out of the returned table.
            AddBasic.AddActionToHashTable(htbTemp, Maintenance.CustomReportCreateFileFromGroup, Execute.Facade, Execute.DAO, Execute.Model);
		    // The table holds only the keys registered above, whatever value is passed for
		    // includeSubActions.
		    return htbTemp;
		}
		#endregion
  }
}
