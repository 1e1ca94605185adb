/*
 * Defines the action-name strings for the SwitchSyncManagement group and exposes them in two ways.
 * GetAllActions returns a new Hashtable holding the standard actions, plus four schedule and log
 * actions when sub-actions are requested. The static RelatedActionsAdd puts an instance of this
 * class into a given ActionSecurityGroup under a fixed display label.
 */
using System.Collections;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Summary description for SwitchSyncManagement.
	/// </summary>
	public class SwitchSyncManagement : Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic
	{

		#region 7.10.4 Project Code Actions
		public const string ClassName = "SwitchSyncManagement";
		public const string Insert = ClassName + ".INSERT";
		public const string InsertBegin = ClassName + ".INSERT.BEGIN";
		public const string Update = ClassName + ".UPDATE";
		public const string Delete = ClassName + ".DELETE";
		public const string List = ClassName + ".LIST";
		public const string Select = ClassName + ".SELECT";

		/// <summary>
		/// The prefix follows the constant it is built on, not the verb in the name. This value is
		/// "SwitchSyncManagement.UPDATE.DELETESWITCHSYNCLOG", while RemoveSchedule is
		/// "SwitchSyncManagement.DELETE.REMOVESCHEDULE".
		/// </summary>
		public const string DeleteSwitchSyncLog = Update + ".DELETESWITCHSYNCLOG";
        public const string SelectSchedule = Select + ".SELECTSCHEDULE";
        public const string SaveSchedule = Update + ".SAVESCHEDULE";
        public const string RemoveSchedule = Delete + ".REMOVESCHEDULE";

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
			Hashtable actionHashTable = new Hashtable();

			// Standard Actions
			AddBasic.AddBasicActionsToHashTable(actionHashTable, this, includeSubActions);

			// Project Actions
			if (includeSubActions == true)
			{
                // These are registered only when includeSubActions is true; with false the table
                // holds only what the standard helper adds.
                AddBasic.AddActionToHashTable(actionHashTable, DeleteSwitchSyncLog, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
                AddBasic.AddActionToHashTable(actionHashTable, SelectSchedule, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
                AddBasic.AddActionToHashTable(actionHashTable, SaveSchedule, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
                AddBasic.AddActionToHashTable(actionHashTable, RemoveSchedule, new Execute[] { Execute.Facade, Execute.DAO, Execute.Model });
			}

			return actionHashTable;
		}

		#endregion

		/// <summary>
		/// Passes a fixed label instead of ActionGroupName, so renaming the class changes one and
		/// not the other.
		/// </summary>
		public static void RelatedActionsAdd(Unique.CAIRS.Common.Actions.ActionSecurityGroup actionGroup)
		{
			// Each call constructs a fresh instance for the group.
			actionGroup.AddActionClass(new SwitchSyncManagement(), "Switch Sync Management");
		}
	}
}
