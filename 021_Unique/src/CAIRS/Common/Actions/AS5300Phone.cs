/*
 * Publishes the string keys for AS5300Phone actions and builds a table of them for the action
 * framework. Each key is ClassName, a verb and an optional suffix. The six basic keys come through
 * the IActionBasic properties. GetAllActions first hands this instance to
 * AddBasic.AddBasicActionsToHashTable. It then adds twelve sub-action keys, but only when the
 * caller asks for them.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class AS5300Phone : IActionClass, IActionBasic
	{
		/// <summary>
		/// Equals the type name and begins every key string in this class.
		/// </summary>
		public const string ClassName = "AS5300Phone";

		public const string Insert = "AS5300Phone.INSERT";
		public const string InsertBegin = "AS5300Phone.INSERT.BEGIN";
		public const string Update = "AS5300Phone.UPDATE";
		public const string Delete = "AS5300Phone.DELETE";
		public const string List = "AS5300Phone.LIST";
		public const string Select = "AS5300Phone.SELECT";
        /// <summary>
        /// The import keys add ".Import" after INSERT.BEGIN or INSERT, so they never collide with
        /// InsertBegin or Insert.
        /// </summary>
        public const string ImportInsertBegin = "AS5300Phone.INSERT.BEGIN.Import";
        public const string ImportInsert = "AS5300Phone.INSERT.Import";
        public const string GetAssociationItemsBySwitchGuid = "AS5300Phone.LIST.GetAssociationItemsBySwitchGuid";
        /// <summary>
        /// The string ends in GetAssociatedCiscoData, not in the constant's name, so any code
        /// matching on the literal text must use that spelling.
        /// </summary>
        public const string GetAssociatedAs5300Data = "AS5300Phone.LIST.GetAssociatedCiscoData";
        public const string GetConnectivityBySetGUID = "AS5300Phone.SELECT.GetConnectivityBySetGUID";

        /// <summary>
        /// These readonly instance fields hold the same strings as three of the constants, so those
        /// keys can also be read from an instance.
        /// </summary>
        public readonly string GetAssociationItemsBySwitchGuidKey = AS5300Phone.GetAssociationItemsBySwitchGuid;
        public readonly string GetAssociatedAs5300DataKey = AS5300Phone.GetAssociatedAs5300Data;
        public readonly string GetConnectivityBySetGUIDKey = AS5300Phone.GetConnectivityBySetGUID;

        public const string LoadAPIExistingSet = "AS5300Phone.SELECT.LoadAPIExistingSet";
        public const string LoadAPINewSet = "AS5300Phone.UPDATE.LoadAPINewSet";
        public const string SelectForWorkOrder = "AS5300Phone.LIST.SelectForWorkOrder";
        public const string ListConnectivityView = "AS5300Phone.LIST.ConnectivityView";
        public const string ListAccountingView = "AS5300Phone.LIST.AccountingView";
        public const string ListEquipmentServiceView = "AS5300Phone.LIST.EquipmentServiceView";
        public const string SelectOpenNewWorkOrder = "AS5300Phone.LIST.SelectOpenNewWorkOrder";
		/// <summary>
		/// All six basic key properties return their own constant, so this class offers the full
		/// insert, update, delete, list and select set.
		/// </summary>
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
				// GetType() returns the runtime type, so a derived class would be named here
				// instead of AS5300Phone.
				return StringManip.FormatVariableNameForDisplay(GetType().Name);
			}
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			// A new table is built on each call, so results from separate calls share no state.
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
			
			// When the flag is false, the table holds only what AddBasicActionsToHashTable put
			// into it.
			if(includeSubActions)
			{
				AddSubActions(hstActions);
			}								 
			return hstActions;
		}

		private void AddSubActions(Hashtable hstActions)
		{
            
            // Every sub-action gets the same Execute.Facade, Execute.DAO and Execute.Model
            // arguments. A new key shows up in the table only if it has both a constant above and
            // a line here.
            AddBasic.AddActionToHashTable(hstActions, LoadAPIExistingSet, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, LoadAPINewSet, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SelectForWorkOrder, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListAccountingView, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListConnectivityView, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListEquipmentServiceView, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, GetConnectivityBySetGUID, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ImportInsert, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ImportInsertBegin, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SelectOpenNewWorkOrder, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, GetAssociationItemsBySwitchGuid, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, GetAssociatedAs5300Data, Execute.Facade, Execute.DAO, Execute.Model);
            
		}

	}
}
