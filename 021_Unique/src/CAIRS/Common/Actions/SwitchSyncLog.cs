/*
 * Defines action-name strings for the SwitchSyncLog group and registers them in a Hashtable. Each
 * project name extends one of the standard verbs, so its prefix shows which standard action it
 * hangs under, for example "SwitchSyncLog.UPDATE.SyncStatus". GetAllActions adds the standard
 * actions through the shared helper, then adds six project actions when sub-actions are requested.
 */
using System.Collections;

namespace Unique.CAIRS.Common.Actions
{
	public class SwitchSyncLog:Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic
	{
		#region 7.10.4 Project Code Actions
		public const string ClassName = "SwitchSyncLog";
		public const string Insert = ClassName + ".INSERT";
		public const string InsertBegin = ClassName + ".INSERT.BEGIN";
		public const string Update = ClassName + ".UPDATE";
		public const string Delete = ClassName + ".DELETE";
		public const string List = ClassName + ".LIST";
		public const string Select = ClassName + ".SELECT";

		/// <summary>
		/// The constant name and its suffix differ: the value is "SwitchSyncLog.UPDATE.SyncStatus",
		/// not a string containing "UpdateSyncStatus".
		/// </summary>
		public const string UpdateSyncStatus = Update + ".SyncStatus";

		public const string UpdateDateCompleted = Update + ".UpdateDateCompleted";

        /// <summary>
        /// Built on Delete, so the value is "SwitchSyncLog.DELETE.GetSyncStatusFromLog"; the suffix
        /// does not repeat the constant name.
        /// </summary>
        public const string ClearSyncLog = Delete + ".GetSyncStatusFromLog";

		public const string ListDetails = List + ".Details";

		public const string GetLastSyncStatusDetail = Select + ".GetLastSyncStatusDetail";

        public const string GetLastSyncLogDTO = Select + ".GetLastSyncLogDTO";
        
        #endregion
        // End of 7.10.4 Project Code


        #region IActionClass Members
        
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
			get { return Unique.Utilities.StringManip.FormatVariableNameForDisplay(GetType().Name); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			// A new table is created per call, so callers can change the returned Hashtable
			// without affecting one another.
			Hashtable actionHashTable = new Hashtable();

			// Standard Actions
			AddBasic.AddBasicActionsToHashTable(actionHashTable, this, includeSubActions);

			// Project Actions
			if (includeSubActions == true)
			{
				// These four list the Execute values with DAO first, while the last two list
				// Facade first; every entry still passes the same three values.
				AddBasic.AddActionToHashTable(actionHashTable, UpdateSyncStatus, new Execute[] { Execute.DAO, Execute.Facade, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, UpdateDateCompleted, new Execute[] { Execute.DAO, Execute.Facade, Execute.Model });
                AddBasic.AddActionToHashTable(actionHashTable, ClearSyncLog, new Execute[] { Execute.DAO, Execute.Facade, Execute.Model });
                AddBasic.AddActionToHashTable(actionHashTable, ListDetails, new Execute[] { Execute.DAO, Execute.Facade, Execute.Model });
				AddBasic.AddActionToHashTable(actionHashTable, GetLastSyncStatusDetail, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
                AddBasic.AddActionToHashTable(actionHashTable, GetLastSyncLogDTO, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
            }

			return actionHashTable;
		}

		#endregion
	}
}
