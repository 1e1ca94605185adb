/*
 * Defines the action keys for TDM-to-VoIP projects. Its expression-bodied properties return the
 * same constants a block getter would. GetAllActions seeds a new Hashtable through
 * AddBasicActionsToHashTable. It adds the single extra action,
 * DoGetExistingTdmSetsForProjectImport, via AddSubActions only when includeSubActions is true.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class TdmToVoipProject : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "TdmToVoipProject";


		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions
		public const string DoGetExistingTdmSetsForProjectImport = ClassName + ActionKey.List + ".DoGetExistingTdmSetsForProjectImport";
		#endregion

		public string InsertKey => Insert;

		public string InsertBeginKey => InsertBegin;

		public string SelectKey => Select;

		public string DeleteKey => Delete;

		public string ListKey => List;

		public string UpdateKey => Update;

		/// <summary>
		/// this.GetType() and GetType() are the same call. The group name is the runtime type name
		/// run through FormatVariableNameForDisplay.
		/// </summary>
		public string ActionGroupName => this.GetType().Name.FormatVariableNameForDisplay();

		public Hashtable GetAllActions(bool includeSubActions)
		{
			var hstActions = new Hashtable();

			hstActions.AddBasicActionsToHashTable(this, includeSubActions);

			if (includeSubActions)
			{
				AddSubActions(hstActions);
			}
			return hstActions;
		}

		private void AddSubActions(Hashtable hstActions)
		{

			hstActions.AddActionToHashTable(DoGetExistingTdmSetsForProjectImport, Execute.Facade, Execute.DAO, Execute.Model);
		}
	}
}
