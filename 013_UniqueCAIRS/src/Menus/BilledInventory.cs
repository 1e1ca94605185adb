/*
 * Declares the Billed Inventory menu under AccountingReports with one detail view. That view takes
 * its security limits and search group from the base class by view name.
 */
using System.Collections.Generic;
using Unique.DataLibrary;
using Unique.CAIRS.DL;
using Unique.CoreBase;
using Unique.CoreBase.Configuration;
using Unique.CoreBase.Stamp;
using Unique.Meta;
using Unique.Utilities;
using Unique.Meta.MetaSearch;
using CUtil = Unique.CUtil;
using Unique.UtilityBase;

namespace Unique.CAIRS.Menus
{
	public class BilledInventory : MenuBase
	{
		public const string SharedMetaKey = "BilledInventory";
		public const string SharedDbKey = "Billed Inventory";

		public BilledInventory()
			: base("Billed Inventory", "Billed Inventory")
		{
			this.PrimaryTableSchemaKey = "";
			Description = "View billed equipment and services in detail and create custom summaries.";
			ControlKey = "Standard";
			ParentKey = "AccountingReports";
			// EnabledInCairs7 is set to false here, as it is in BilledEquipmentandServiceSummary
			// under the same parent.
			this.EnabledInCairs7 = false;
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			AddViewListItem("Billed Inventory Detail", "Auto.BilledInventory.BilledInventoryDetail.List", "BilledInventoryDetail.LIST.Summary", "BilledInventoryDetail", DoSecurityLimits("Billed Inventory Detail"), DoSearchGroup("Billed Inventory Detail"));
		}
	}
} // end of namespace: Unique.CAIRS.Menus
