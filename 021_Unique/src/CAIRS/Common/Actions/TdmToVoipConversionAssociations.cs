/*
 * Builds this action group's keys as compile-time string constants and exposes the basic ones
 * through the IActionBasic properties. GetAllActions then gathers them into a new Hashtable on
 * each call, adding the association sub-actions only when asked.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Association actions for phone-line-to-VoIP conversion: the six basic keys plus the association set sub-actions.
	/// </summary>
	public class TdmToVoipConversionAssociations : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "TdmToVoipConversionAssociations";


		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		/// <summary>
		/// Each key is ClassName followed by an ActionKey constant. Because both are const, the
		/// joined text is fixed when this assembly is compiled, so a changed ActionKey value
		/// reaches these keys only after a rebuild here.
		/// </summary>
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions
		/// <summary>
		/// Each sub-action key is a basic key followed by its own suffix, so it begins with the
		/// Delete, List or Update key it falls under.
		/// </summary>
		public const string DeleteAssociationSet = ClassName + ActionKey.Delete + ".DeleteAssociationSet";
		public const string GetAssociationItemsOrAddDefaultAssociationSetBySwitchGuids = ClassName + ActionKey.List + ".GetAssociationItemsOrAddDefaultAssociationSetBySwitchGuids";
		public const string ReplaceAssocations = ClassName + ActionKey.Update + ".ReplaceAssocations";
		public const string UpdateAssociations = ClassName + ActionKey.Update + ".UpdateAssociations";
		#endregion

		public string InsertKey => Insert;

		public string InsertBeginKey => InsertBegin;

		public string SelectKey => Select;

		public string DeleteKey => Delete;

		public string ListKey => List;

		public string UpdateKey => Update;

		/// <summary>
		/// This name comes from the runtime type rather than from the literal ClassName, so a
		/// subclass or a renamed class shows its own name here while the keys stay unchanged.
		/// </summary>
		public string ActionGroupName => this.GetType().Name.FormatVariableNameForDisplay();

		public Hashtable GetAllActions(bool includeSubActions)
		{
			var hstActions = new Hashtable();

			hstActions.AddBasicActionsToHashTable(this, includeSubActions);

			// The four sub-actions go in only when the caller asks for them; otherwise the table
			// holds just what AddBasicActionsToHashTable adds.
			if (includeSubActions)
			{
				hstActions.AddActionToHashTable(DeleteAssociationSet, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(GetAssociationItemsOrAddDefaultAssociationSetBySwitchGuids, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(ReplaceAssocations, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(UpdateAssociations, Execute.Facade, Execute.DAO, Execute.Model);
			}
			return hstActions;
		}
	}
}
