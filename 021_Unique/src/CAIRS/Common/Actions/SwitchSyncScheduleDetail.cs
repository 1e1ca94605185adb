/*
 * Publishes the six basic action keys for SwitchSyncScheduleDetail and builds them into a table.
 * GetAllActions adds the basic set through AddBasic. When sub-actions are requested it calls
 * AddSubActions, which is empty, so no extra keys are added.
 */
using System.Collections;

using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Defines actions identifiers for object.
	/// </summary>
	public class SwitchSyncScheduleDetail : IActionClass, IActionBasic
	{

		/// <summary>
		/// The detail rows of a switch sync schedule (018 CustomActionAndFeatureDAO SwitchSyncScheduleDetail); full basic set with no extra keys, as SwitchSyncScheduleMain.
		/// </summary>
		public const string ClassName = "SwitchSyncScheduleDetail";
		/// <summary>
		/// Each key is ClassName plus a verb; INSERT.BEGIN is a separate key from INSERT.
		/// </summary>
		public const string Insert = "SwitchSyncScheduleDetail.INSERT";
		public const string InsertBegin = "SwitchSyncScheduleDetail.INSERT.BEGIN";
		public const string Update = "SwitchSyncScheduleDetail.UPDATE";
		public const string Delete = "SwitchSyncScheduleDetail.DELETE";
		public const string List = "SwitchSyncScheduleDetail.LIST";
		public const string Select = "SwitchSyncScheduleDetail.SELECT";

		/// <summary>
		/// All six basic properties return their constants, so none of them is null or empty.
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
				// The group name comes from the runtime type, so a derived class would report its
				// own name.
				return StringManip.FormatVariableNameForDisplay(GetType().Name);
			}
		}

		/// <summary>
		/// Each call returns a new table holding the basic actions only, whatever the flag.
		/// </summary>
		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();

            AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
            
			if(includeSubActions)
			{
				AddSubActions(hstActions);
			}
			
			return hstActions;
		}

        /// <summary>
        /// Empty; a sub-action added here also needs a constant above.
        /// </summary>
        private void AddSubActions(Hashtable hstActions)
        {

        } 

	}
}
