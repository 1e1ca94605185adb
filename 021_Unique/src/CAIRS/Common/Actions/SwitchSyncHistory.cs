/*
 * Publishes the SwitchSyncHistory action keys: delete, list and select, plus one select sub-key
 * for the schedule main view. The insert, insert-begin and update properties return string.Empty
 * rather than null. GetAllActions adds the basic set, then adds the sub-key through
 * AddBasic.AddActionStandard when asked.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class SwitchSyncHistory : IActionClass, IActionBasic
	{
		public const string ClassName = "SwitchSyncHistory";

        public const string Delete = "SwitchSyncHistory.DELETE";
		public const string List = "SwitchSyncHistory.LIST";
		public const string Select = "SwitchSyncHistory.SELECT";
        /// <summary>
        /// A SELECT sub-key, so it differs from Select only by its ForScheduleMain suffix.
        /// </summary>
        public const string SelectForScheduleMain = "SwitchSyncHistory.SELECT.ForScheduleMain";
		public string DeleteKey
		{
			get{ return Delete; }
		}
		
        /// <summary>
        /// Insert action
        /// </summary>
        public string InsertBeginKey
        {
            // Returns string.Empty, not null; a caller that checks only for null sees a value
            // here.
            get{ return string.Empty; }
        }

        /// <summary>
        /// Insert action
        /// </summary>
        public string InsertKey
        {
            get{ return string.Empty; }
        }

        /// <summary>
        /// Get a list of actions to add/delete/edit .
        /// </summary>
        public string ListKey
        {
            get{ return List; }
        }

        /// <summary>
        /// Select action
        /// </summary>
        public string SelectKey
        {
            get{ return Select; }
        }

        /// <summary>
        /// Update action
        /// </summary>
        public string UpdateKey
        {
            // Update also returns string.Empty, so only delete, list and select have real keys.
            get{ return string.Empty; }
        }
		public string ActionGroupName
		{
			get
			{
				return StringManip.FormatVariableNameForDisplay(GetType().Name);
			}
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();

			// The basic actions always go in first; the flag is passed on as well.
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

			if(includeSubActions)
			{
				AddSubActions(hstActions);
			}

			return hstActions;
		}

        private void AddSubActions(Hashtable hstActions)
        {

            // Registered through AddActionStandard, which takes only the table and the key, unlike
            // the Facade, DAO and Model form used elsewhere.
            AddBasic.AddActionStandard(hstActions, SwitchSyncHistory.SelectForScheduleMain);
        }
	}
}
