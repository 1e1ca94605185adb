/*
 * Defines the standard action-name strings for the SwitchSyncLog_EWSD group, each being ClassName
 * plus a verb suffix. It adds one extra project action, which GetAllActions registers when
 * sub-actions are requested.
 */
using System.Collections;

namespace Unique.CAIRS.Common.Actions
{
	public class SwitchSyncLog_EWSD:Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic
	{
		#region 7.10.4 Project Code Actions
		public const string ClassName = "SwitchSyncLog_EWSD";
		public const string Insert = ClassName + ".INSERT";
		public const string InsertBegin = ClassName + ".INSERT.BEGIN";
		public const string Update = ClassName + ".UPDATE";
		public const string Delete = ClassName + ".DELETE";
		public const string List = ClassName + ".LIST";
		public const string Select = ClassName + ".SELECT";

		/// <summary>
		/// Built on List, giving "SwitchSyncLog_EWSD.LIST.CheckSwitchRequestTime". The suffix keeps
		/// its mixed case, and default string comparison of it is case-sensitive.
		/// </summary>
		public const string CheckSwitchRequestTime = List + ".CheckSwitchRequestTime"; // get Time Difference between current request and last request from same block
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
			// GetType().Name is read at run time, so renaming or subclassing the class changes the
			// displayed name.
			get { return Unique.Utilities.StringManip.FormatVariableNameForDisplay(GetType().Name); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable actionHashTable = new Hashtable();

			// Standard Actions
			AddBasic.AddBasicActionsToHashTable(actionHashTable, this, includeSubActions);

			// Project Actions
			if (includeSubActions == true)
				AddBasic.AddActionToHashTable(actionHashTable, CheckSwitchRequestTime, new Execute[] { Execute.DAO, Execute.Facade, Execute.Model });

			// Without braces, the if above governs only the single registration, so this return
			// runs for both flag values.
			return actionHashTable;
		}

		#endregion
	}
}
