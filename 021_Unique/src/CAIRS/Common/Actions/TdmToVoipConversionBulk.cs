/*
 * Declares the keys of the bulk conversion action group as constants and exposes the basic ones
 * through the IActionBasic properties. GetAllActions returns a new table holding the basic
 * actions, plus the three bulk sub-actions when includeSubActions is true.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Bulk phone-line-to-VoIP conversion actions: the six basic keys plus the bulk conversion sub-actions.
	/// </summary>
	public class TdmToVoipConversionBulk : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "TdmToVoipConversionBulk";


		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions
		/// <summary>
		/// GetVoipSwitchType sits under the List key, and the next two sit under the Update key, as
		/// the middle constant of each shows.
		/// </summary>
		public const string GetVoipSwitchType = ClassName + ActionKey.List + ".GetVoipSwitchType";
		public const string DoBulkConversion = ClassName + ActionKey.Update + ".DoBulkConversion";
		public const string LinkTdmDataWithTransferObjects = ClassName + ActionKey.Update + ".LinkTdmDataWithTransferObjects";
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

			// The sub-actions are added after the basic ones. A Hashtable keeps no insertion
			// order, though, so code that enumerates the result must not count on that order.
			if (includeSubActions)
			{
				hstActions.AddActionToHashTable(GetVoipSwitchType, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(DoBulkConversion, Execute.Facade, Execute.DAO, Execute.Model);
				hstActions.AddActionToHashTable(LinkTdmDataWithTransferObjects, Execute.Facade, Execute.DAO, Execute.Model);
			}
			// Each call builds a new table, so a caller may change the result without affecting
			// what other calls return.
			return hstActions;
		}
	}
}
