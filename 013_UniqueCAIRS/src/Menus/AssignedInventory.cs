/*
 * Declares the Assigned Inventory menu under the ConfiguredItem parent, keyed to the
 * BilledAssignment table schema. It registers two views whose security limits and search groups
 * come from the base class by view name.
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
	/// <summary>
	/// Summary description for AssignedInventory
	/// </summary>
	public class AssignedInventory : MenuBase
	{
		public const string SharedMetaKey = "AssignedInventory";
		public const string SharedDbKey = "Assigned Inventory";

		public AssignedInventory()
			: base("Assigned Inventory", "Assigned Inventory")
		{
			// The primary schema BilledAssignment is also the fourth argument of the first view
			// registered below.
			this.PrimaryTableSchemaKey = "BilledAssignment";
			Description = "Assigned Inventory Report.";
			ControlKey = "Views";
			ParentKey = "ConfiguredItem";
		}

		public override void AddViewListItems()
		{
			AddViewListItem("Billed Assignment", "BilledAssignment.List", "Actions.BilledAssignment.LIST", "BilledAssignment", DoSecurityLimits("Billed Assignment"), DoSearchGroup("Billed Assignment"));
			AddViewListItem("Assigned Inv Report", "Auto.AssignedInventory.AssignedInvReport.List", "AssignedInventoryReportFuture.LIST.Summary", "AssignedInvReport", DoSecurityLimits("Assigned Inv Report"), DoSearchGroup("Assigned Inv Report"));
		}
	}
} // end of namespace: Unique.CAIRS.Menus
