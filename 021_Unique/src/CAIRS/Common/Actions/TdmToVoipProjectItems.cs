/*
 * Declares the project item action keys as constants and exposes the basic ones through the
 * IActionBasic properties. GetAllActions builds a new table with the basic actions and, when
 * includeSubActions is true, the seven item sub-actions. Each sub-action is registered with the
 * same Execute.Facade, Execute.DAO and Execute.Model arguments.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Project item actions of phone-line-to-VoIP conversion: the six basic keys plus the item sub-actions.
	/// </summary>
	public class TdmToVoipProjectItems : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "TdmToVoipProjectItems";


		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		/// <summary>
		/// ClassName is a literal rather than a name taken from the type, so renaming the class
		/// leaves every key here unchanged while ActionGroupName follows the new name.
		/// </summary>
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions
		/// <summary>
		/// Of the seven sub-actions, the first two extend the Delete key, the next two extend the
		/// List key and the last three extend the Update key. A new sub-action belongs under
		/// whichever basic key matches what it does.
		/// </summary>
		public const string FindAndRemoveNonExistentTdmNumbers = ClassName + ActionKey.Delete + ".FindAndRemoveNonExistentTdmNumbers";
		public const string RemoveItems = ClassName + ActionKey.Delete + ".RemoveItems";
		public const string GetItemsForBulkProject = ClassName + ActionKey.List + ".GetItemsForBulkProject";
		public const string ShowFailedItems = ClassName + ActionKey.List + ".ShowFailedItems";
		public const string DoSaveChangedItems = ClassName + ActionKey.Update + ".DoSaveChangedItems";
		public const string ResetErrorConversionStatuses = ClassName + ActionKey.Update + ".ResetErrorConversionStatuses";
		public const string UpdateExistingList = ClassName + ActionKey.Update + ".UpdateExistingList";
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

			// Adding a sub-action takes both a constant above and a call here; a constant alone
			// never reaches the table.
			if (includeSubActions)
			{
				hstActions.AddActionToHashTable(FindAndRemoveNonExistentTdmNumbers, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(RemoveItems, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(GetItemsForBulkProject, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(ShowFailedItems, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(DoSaveChangedItems, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(ResetErrorConversionStatuses, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(UpdateExistingList, Execute.Facade, Execute.DAO, Execute.Model);
			}
			// The result is unordered, because a Hashtable does not keep the order in which the
			// calls above added entries.
			return hstActions;
		}
	}
}
