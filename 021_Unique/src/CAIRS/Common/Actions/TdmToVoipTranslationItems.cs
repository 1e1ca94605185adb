/*
 * Declares the translation item action keys and exposes the basic ones through the IActionBasic
 * properties. GetAllActions returns a new table holding the basic actions, plus a read sub-action
 * and an update sub-action when includeSubActions is true.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Translation item actions of phone-line-to-VoIP conversion: the six basic keys plus reading and updating the items.
	/// </summary>
	public class TdmToVoipTranslationItems : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "TdmToVoipTranslationItems";


		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions
		/// <summary>
		/// GetTranslationItemsByGuid begins with the List key and UpdateTranslationTables begins
		/// with the Update key, each followed by its own dotted suffix.
		/// </summary>
		public const string GetTranslationItemsByGuid = ClassName + ActionKey.List + ".GetTranslationItemsByGuid";
		public const string UpdateTranslationTables = ClassName + ActionKey.Update + ".UpdateTranslationTables";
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

			// Both sub-actions are registered with the same three Execute arguments as the other
			// groups' sub-actions, and only when includeSubActions is true.
			if (includeSubActions)
			{
				hstActions.AddActionToHashTable(GetTranslationItemsByGuid, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(UpdateTranslationTables, Execute.Facade, Execute.DAO, Execute.Model);
			}
			// Each call returns a new table, so changing it does not affect the result of a later
			// call.
			return hstActions;
		}
	}
}
