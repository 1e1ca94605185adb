/*
 * Publishes the SwitchSyncRequest action keys: the full basic set plus sub-keys for switch resync,
 * syncing or cancelling one record, and setting or cancelling a delete schedule. GetAllActions
 * adds the basic set through AddBasic. When sub-actions are requested it calls AddSubActions. That
 * method registers four of the five sub-keys with Execute.Facade, Execute.DAO and Execute.Model,
 * and one through AddActionStandard.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
    /// <summary>
    /// Defines actions identifiers for object.
    /// </summary>
    public class SwitchSyncRequest : IActionClass, IActionBasic
    {
        public const string ClassName = "SwitchSyncRequest";

        public const string Insert = "SwitchSyncRequest.INSERT";
        public const string InsertBegin = "SwitchSyncRequest.INSERT.BEGIN";
        public const string Update = "SwitchSyncRequest.UPDATE";
        public const string Delete = "SwitchSyncRequest.DELETE";
        public const string List = "SwitchSyncRequest.LIST";
        public const string Select = "SwitchSyncRequest.SELECT";
        /// <summary>
        /// The resync and single-record sync keys all sit under INSERT, each with its own suffix.
        /// </summary>
        public const string ResyncFromSwitch = "SwitchSyncRequest.INSERT.ResyncFromSwitch";
        public const string SyncSpecificRecord = "SwitchSyncRequest.INSERT.SyncSpecificRecord";
        public const string SyncCancelSpecificRecord = "SwitchSyncRequest.INSERT.SyncCancelSpecificRecord";
        /// <summary>
        /// The schedule keys sit under DELETE; SetSchedule and CancelSchedule keep them apart.
        /// </summary>
        public const string SyncScheduleDelete = "SwitchSyncRequest.DELETE.SetSchedule";
        public const string SyncCancelDeleteSchedule = "SwitchSyncRequest.DELETE.CancelSchedule";
        public string DeleteKey
        {
            get { return Delete; }
        }

        public string InsertBeginKey
        {
            get { return InsertBegin; }
        }

        public string InsertKey
        {
            get { return Insert; }
        }

        public string ListKey
        {
            get { return List; }
        }

        public string SelectKey
        {
            get { return Select; }
        }

        public string UpdateKey
        {
            get { return Update; }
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
            // A new table is built on each call, so no entries carry over between calls.
            Hashtable hstActions = new Hashtable();
            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

            // When the flag is false, the table holds only the basic actions.
            if (includeSubActions)
            {
                AddSubActions(hstActions);
            }
            return hstActions;
        }

        private void AddSubActions(Hashtable hstActions)
        {
            // The resync and sync keys get the Facade, DAO and Model arguments.
            AddBasic.AddActionToHashTable(hstActions, SwitchSyncRequest.ResyncFromSwitch, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SwitchSyncRequest.SyncSpecificRecord, Execute.Facade, Execute.DAO, Execute.Model);
            // Only the cancel-record key goes through AddActionStandard, which is passed just the
            // table and the key.
            AddBasic.AddActionStandard(hstActions, SwitchSyncRequest.SyncCancelSpecificRecord);
            // The two delete-schedule keys are added last, with the same three arguments as the
            // first two.
            AddBasic.AddActionToHashTable(hstActions, SwitchSyncRequest.SyncScheduleDelete, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, SwitchSyncRequest.SyncCancelDeleteSchedule, Execute.Facade, Execute.DAO, Execute.Model);
        }
    }
}
