/*
 * Publishes the StandardSetDevice action keys: the full basic set and a group of sub-keys for
 * loading set data, button targets, features, templates, work orders and switch sync state.
 * GetAllActions adds the basic set through AddBasic. When the caller passes true, GetSubActions
 * then adds thirteen sub-keys, each with the Facade, DAO and Model arguments. Every key is
 * ClassName, a verb and an optional suffix. The verb segment (SELECT, LIST or UPDATE) groups each
 * sub-key under a basic action.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class StandardSetDevice : IActionClass, IActionBasic
	{
        public const string ClassName = "StandardSetDevice";

        public const string Insert = "StandardSetDevice.INSERT";
        public const string InsertBegin = "StandardSetDevice.INSERT.BEGIN";
        public const string Update = "StandardSetDevice.UPDATE";
        public const string Delete = "StandardSetDevice.DELETE";
        public const string List = "StandardSetDevice.LIST";
        public const string Select = "StandardSetDevice.SELECT";
        /// <summary>
        /// The loads of set type, image, device detail and pending changes all sit under SELECT.
        /// </summary>
        public const string LoadSetTypeData = "StandardSetDevice.SELECT.LoadSetTypeData";


        public const string LoadSetImage = "StandardSetDevice.SELECT.LoadSetImage";
        public const string LoadDeviceDetail = "StandardSetDevice.SELECT.LoadDeviceDetail";
        public const string LoadPendingChanges = "StandardSetDevice.SELECT.LoadPendingChanges";
        /// <summary>
        /// This string has the same LoadDeviceDetail suffix as the SELECT key above but uses
        /// UPDATE, so the two are different keys.
        /// </summary>
        public const string SaveDeviceDetail = "StandardSetDevice.UPDATE.LoadDeviceDetail";
        /// <summary>
        /// The button lookups for directory and subscriber are SELECT sub-keys.
        /// </summary>
        public const string LoadDirectoryForButton = "StandardSetDevice.SELECT.LoadDirectoryForButton";
        public const string LoadSubscriberForButton = "StandardSetDevice.SELECT.LoadSubscriberForButton";
        public const string LoadFeatureList = "StandardSetDevice.LIST.LoadFeatureList";
        public const string LoadTemplate = "StandardSetDevice.SELECT.LoadTemplate";
        /// <summary>
        /// Both work-order keys sit under LIST but have different suffixes, so they are separate
        /// entries.
        /// </summary>
        public const string SelectForWorkOrder = "StandardSetDevice.LIST.SelectForWorkOrder";
        public const string ListForNewWorkOrder = "StandardSetDevice.LIST.ListForNewWorkOrder";



        /// <summary>
        /// The sync keys use three verbs: LIST for the pending runtime, UPDATE for the sync itself,
        /// and SELECT for failures.
        /// </summary>
        public const string LoadPendingSyncRuntime = "StandardSetDevice.LIST.LoadPendingSyncRuntime";
        public const string SyncPendingChanges = "StandardSetDevice.UPDATE.SyncPendingChanges";
        public const string LoadSyncFailures = "StandardSetDevice.SELECT.LoadSyncFailures";

		public string DeleteKey
		{
			get{ return Delete; }
		}
		
		public string InsertBeginKey
		{
			get{ return InsertBegin; }
		}

		public string InsertKey
		{
			get{ return Insert; }
		}

		public string ListKey
		{
			get{ return List; }
		}

		public string SelectKey
		{
			get{ return Select; }
		}

		public string UpdateKey
		{
			get{ return Update; }
		}

		public string ActionGroupName
		{
			get
			{
				// Built from the runtime type name, so a subclass would report its own name.
				return StringManip.FormatVariableNameForDisplay(GetType().Name);
			}
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			// A new table is built on each call; the basic actions go in before any sub-actions.
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
            		
			// Only the GetSubActions call depends on the flag, because the if has no braces.
			if(includeSubActions)
				GetSubActions(hstActions);
			
			return hstActions;
		}

		private void GetSubActions(Hashtable hstActions)
		{
            // Every registration passes the same Execute.Facade, Execute.DAO and Execute.Model
            // arguments.
            AddBasic.AddActionToHashTable(hstActions, LoadSetTypeData, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LoadSetImage, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LoadDeviceDetail, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LoadPendingChanges, Execute.Facade, Execute.DAO, Execute.Model);
            
            // The directory and subscriber button lookups are added next to each other, after the
            // four loads.
            AddBasic.AddActionToHashTable(hstActions, LoadDirectoryForButton, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LoadSubscriberForButton, Execute.Facade, Execute.DAO, Execute.Model);

            AddBasic.AddActionToHashTable(hstActions, LoadFeatureList, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LoadTemplate, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SelectForWorkOrder, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListForNewWorkOrder, Execute.Facade, Execute.DAO, Execute.Model);




            // The three sync keys go in last.
            AddBasic.AddActionToHashTable(hstActions, LoadPendingSyncRuntime, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SyncPendingChanges, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LoadSyncFailures, Execute.Facade, Execute.DAO, Execute.Model);
		}
	}
}
