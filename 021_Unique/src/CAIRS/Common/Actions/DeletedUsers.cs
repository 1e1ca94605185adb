/*
 * Names the actions for users flagged as deleted: list, select and update keys, plus two update
 * sub-actions that set or clear the deleted flag. GetAllActions builds a fresh table through
 * AddBasic. When sub-actions are requested, it also registers both flag actions with the Facade,
 * DAO and Model execution targets.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Summary description for DeletedUsers.
	/// </summary>
	public class DeletedUsers : IActionClass, IActionBasic
	{
		#region Constants
		public const string ClassName = "DeletedUsers";

		public const string Update = ClassName + "."  + "UPDATE";
		public const string List = ClassName + "."  + "LIST";
		public const string Select = ClassName + "."  + "SELECT";

		/// <summary>
		/// Built on Update, so the key is "DeletedUsers.UPDATE.SetUserDeletedFlagToTrue";
		/// TurnOffUserDeletedFlag follows the same pattern.
		/// </summary>
		public const string SetUserDeletedFlagToTrue = Update + ".SetUserDeletedFlagToTrue";
		public const string TurnOffUserDeletedFlag = Update + ".TurnOffUserDeletedFlag";
		#endregion

		#region IActionClass Members

		public string DeleteKey
		{
			// Delete and the two insert keys return an empty string rather than null, and no
			// constants exist for them.
			get { return string.Empty; }
		}

		public string InsertBeginKey
		{
			get { return string.Empty; }
		}

		public string InsertKey
		{
			get { return string.Empty; }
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
			get { return StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
		}

		public Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);

			if (includeSubActions)
			{
				AddBasic.AddActionToHashTable(hstActions, SetUserDeletedFlagToTrue, Execute.Facade, Execute.DAO, Execute.Model);
				AddBasic.AddActionToHashTable(hstActions, TurnOffUserDeletedFlag, Execute.Facade, Execute.DAO, Execute.Model);
			}

			return hstActions;
		}
		#endregion

	}
}
