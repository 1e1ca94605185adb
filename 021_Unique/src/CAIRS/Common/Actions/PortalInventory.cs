/*
 * Describes portal inventory actions, which are list-only: a base list plus cell phone, circuit
 * and DSN phone lists. GetAllActions lets AddBasic fill the table from the key properties. When
 * sub-actions are requested, GetAllActions_SubActions adds the three specialised lists with the
 * Facade, DAO and Model targets.
 */
using System.Collections;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	/// <summary>
	/// Summary description for PortalInventory.
	/// </summary>
	public class PortalInventory : IActionClass, IActionBasic
	{
		public const string ClassName = "PortalInventory";

		#region Constants

		public const string List = ClassName + ".LIST";
		/// <summary>
		/// Spells out ".LIST" rather than reusing List, yet the prefix matches: this key is
		/// "PortalInventory.LIST.PortalInventoryCellPhone", and the other two follow with their own
		/// suffixes.
		/// </summary>
		public const string ListPortalInventoryCellPhone = ClassName + ".LIST" +".PortalInventoryCellPhone";
		public const string ListPortalInventoryCircuit = ClassName + ".LIST" + ".PortalInventoryCircuitList";
		public const string ListPortalInventoryDSNPhone = ClassName + ".LIST" + ".PortalInventoryDSNPhoneList";

		#endregion

		#region IActionBasic Members

		public string DeleteKey
		{
            // Every key except ListKey returns an empty string, so only the list verb carries a
            // name.
            get		
            { return "";}
		}

		public string InsertBeginKey
		{
			get		
			{ return "";}
		}

		public string InsertKey
		{
			get		
			{ return "";}
		}

		public string ListKey
		{
			get { return List; }
		}

		public string SelectKey
		{
			get		
			{ return "";}
		}

		public string UpdateKey
		{
			get		
			{ return "";}
		}

		#endregion

		#region IActionClass Members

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
				GetAllActions_SubActions(hstActions);
			}
			return hstActions;
		}
		
		/// <summary>
		/// Called only from GetAllActions, after the basic entries are in place.
		/// </summary>
		private void GetAllActions_SubActions(Hashtable hstActions)
		{
			AddBasic.AddActionToHashTable(hstActions, ListPortalInventoryCellPhone, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListPortalInventoryCircuit, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListPortalInventoryDSNPhone, Execute.Facade, Execute.DAO, Execute.Model);
		}
		#endregion
	}
}
