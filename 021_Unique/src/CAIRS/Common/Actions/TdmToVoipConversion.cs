/*
 * Declares the action keys for TDM-to-VoIP conversion work and reports them to the action
 * framework. All six basic keys are present and returned by the Key properties. The nineteen extra
 * keys are ClassName plus a segment and a dotted suffix: most use List, two inserts use Insert,
 * and one save uses Update. GetAllActions builds a new Hashtable each call and fills it through
 * AddBasicActionsToHashTable. It adds every extra key through AddSubActions only when
 * includeSubActions is true.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class TdmToVoipConversion : IActionClass, IActionBasic
	{
		//Class Definition
		public const string ClassName = "TdmToVoipConversion";


		//Actions (Key Above) 
		public const string Insert = ClassName + ActionKey.Insert;
		public const string InsertBegin = ClassName + ActionKey.InsertBegin;
		public const string Update = ClassName + ActionKey.Update;
		public const string Delete = ClassName + ActionKey.Delete;
		public const string List = ClassName + ActionKey.List;
		public const string Select = ClassName + ActionKey.Select;

		#region Additional Actions

		public const string GetNPListingDto = ClassName + ActionKey.List + ".GetNPListingDto";
		public const string GetAssignmentDto = ClassName + ActionKey.List + ".GetAssignmentDto";
		public const string GetConnectivity = ClassName + ActionKey.List + ".GetConnectivity";

		/// <summary>
		/// The four billing keys form a family: one for all billing data, and three for a billed
		/// assignment, its account and its item.
		/// </summary>
		public const string GetAllBillingDtos = ClassName + ActionKey.List + ".GetAllBillingDtos";
		public const string GetBilledAssignmentDto = ClassName + ActionKey.List + ".GetBilledAssignmentDto";
		public const string GetBilledAssignmentAccountDto = ClassName + ActionKey.List + ".GetBilledAssignmentAccountDto";
		public const string GetBilledAssignmentItemDto = ClassName + ActionKey.List + ".GetBilledAssignmentItemDto";

		public const string GetSwitchListBySwitchTypeDto = ClassName + ActionKey.List + ".GetSwitchListBySwitchTypeDto";

		public const string GetAssociationSetsListDto = ClassName + ActionKey.List + ".GetAssociationSetsListDto";

		public const string GetItemsByAssociationSetDtos = ClassName + ActionKey.List + ".GetItemsByAssociationSetDtos";

		public const string GetAssociationItemsBySwitchGuid = ClassName + ActionKey.List + ".GetAssociationItemsBySwitchGuid";

		public const string GetSpreadsheetItemsByAssociationSetDtos = ClassName + ActionKey.List + ".GetSpreadsheetItemsByAssociationSetDtos";

		/// <summary>
		/// Cisco and AS5300 keys come in pairs throughout this class: Dn lists, associated data and
		/// inserts. Each switch type has its own action for each step.
		/// </summary>
		public const string GetDtoDnListByCiscoSwitch = ClassName + ActionKey.List + ".GetDtoDnListByCiscoSwitch";
		public const string GetDtoDnListByAs5300Switch = ClassName + ActionKey.List + ".GetDtoDnListByAs5300Switch";

		public const string GetAssociatedCiscoData = ClassName + ActionKey.List + ".GetAssociatedCiscoData";
		public const string GetAssociatedAs5300Data = ClassName + ActionKey.List + ".GetAssociatedAs5300Data";

		/// <summary>
		/// The two insert keys use the Insert segment rather than List, although they sit among the
		/// list-style lookups.
		/// </summary>
		public const string InsertAssociatedDataIntoCiscoSet = ClassName + ActionKey.Insert + ".InsertAssociatedDataIntoCiscoSet";
		public const string InsertAssociatedDataIntoAs5300Set = ClassName + ActionKey.Insert + ".InsertAssociatedDataIntoAs5300Set";

		/// <summary>
		/// This is the only extra key under the Update segment.
		/// </summary>
		public const string SaveVoIPAccountingAndEquipment = ClassName + ActionKey.Update + ".SaveVoIPAccountingAndEquipment";

		#endregion


		public string DeleteKey
		{
			get { return Delete; }
		}

		public string InsertBeginKey
		{
			get { return InsertBegin; }
		}

		public string InsertKey
		{
			get { return Insert; }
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
			get { return GetType().Name.FormatVariableNameForDisplay(); }
		}

		/// <summary>
		/// Returns a new Hashtable per call. Nothing is cached on the instance, so repeated calls
		/// rebuild the table.
		/// </summary>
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

			// Registration order here differs from declaration order above. A Hashtable does not
			// keep insertion order, so the order of these calls has no effect on enumeration.
			hstActions.AddActionToHashTable(GetNPListingDto, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GetAssignmentDto, Execute.Facade, Execute.DAO, Execute.Model);

			hstActions.AddActionToHashTable(GetConnectivity, Execute.Facade, Execute.DAO, Execute.Model);

			hstActions.AddActionToHashTable(GetAllBillingDtos, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GetBilledAssignmentDto, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GetBilledAssignmentAccountDto, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GetBilledAssignmentItemDto, Execute.Facade, Execute.DAO, Execute.Model);

			hstActions.AddActionToHashTable(GetSwitchListBySwitchTypeDto, Execute.Facade, Execute.DAO, Execute.Model);

			hstActions.AddActionToHashTable(GetAssociationSetsListDto, Execute.Facade, Execute.DAO, Execute.Model);

			hstActions.AddActionToHashTable(GetDtoDnListByCiscoSwitch, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GetDtoDnListByAs5300Switch, Execute.Facade, Execute.DAO, Execute.Model);

			hstActions.AddActionToHashTable(GetItemsByAssociationSetDtos, Execute.Facade, Execute.DAO, Execute.Model);

			hstActions.AddActionToHashTable(GetAssociationItemsBySwitchGuid, Execute.Facade, Execute.DAO, Execute.Model);

			hstActions.AddActionToHashTable(GetSpreadsheetItemsByAssociationSetDtos, Execute.Facade, Execute.DAO, Execute.Model);

			// The associated-data lookups and inserts for both switch types are registered
			// together. Adding a third switch type would need a constant pair above and matching
			// lines here.
			hstActions.AddActionToHashTable(GetAssociatedCiscoData, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(GetAssociatedAs5300Data, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(InsertAssociatedDataIntoCiscoSet, Execute.Facade, Execute.DAO, Execute.Model);
			hstActions.AddActionToHashTable(InsertAssociatedDataIntoAs5300Set, Execute.Facade, Execute.DAO, Execute.Model);

			// Every registration in this method passes the same three Execute values; only the key
			// changes.
			hstActions.AddActionToHashTable(SaveVoIPAccountingAndEquipment, Execute.Facade, Execute.DAO, Execute.Model);
		}
	}
}
