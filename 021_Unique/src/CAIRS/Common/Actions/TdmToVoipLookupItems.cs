/*
 * Declares the lookup item action keys and exposes the basic ones through the IActionBasic
 * properties. GetAllActions returns a new table holding the basic actions, plus two sub-actions,
 * one for reading and one for updating, when includeSubActions is true.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Lookup item actions of phone-line-to-VoIP conversion: the six basic keys plus reading and updating the items.
	/// </summary>
	public class TdmToVoipLookupItems : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "TdmToVoipLookupItems";


		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions
		/// <summary>
		/// GetLookupItemsByGuid extends the List key and UpdateLookupItems extends the Update key,
		/// so each begins with the basic key it belongs to.
		/// </summary>
		public const string GetLookupItemsByGuid = ClassName + ActionKey.List + ".GetLookupItemsByGuid";
		public const string UpdateLookupItems = ClassName + ActionKey.Update + ".UpdateLookupItems";
		#endregion

		public string InsertKey => Insert;

		public string InsertBeginKey => InsertBegin;

		public string SelectKey => Select;

		public string DeleteKey => Delete;

		public string ListKey => List;

		public string UpdateKey => Update;

		public string ActionGroupName => this.GetType().Name.FormatVariableNameForDisplay();

		public Hashtable GetAllActions(bool includeSubActions)
		{
			var hstActions = new Hashtable();

			hstActions.AddBasicActionsToHashTable(this, includeSubActions);

			// Without includeSubActions, neither of the two keys above appears in the returned
			// table.
			if (includeSubActions)
			{
				hstActions.AddActionToHashTable(GetLookupItemsByGuid, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(UpdateLookupItems, Execute.Facade, Execute.DAO, Execute.Model);
			}
			// A new table is built on every call; nothing is cached between calls.
			return hstActions;
		}
	}
}
