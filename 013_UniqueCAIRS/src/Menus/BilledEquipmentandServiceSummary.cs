using System.Collections.Generic;
using Unique.DataLibrary;
using Unique.CAIRS.DL;
using Unique.CAIRS.Common;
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
	/// This supplies the menu information for the BilledEquipmentAndServiceSummary section of the CAIRS application
	/// </summary>
	public class BilledEquipmentandServiceSummary : MenuBase
	{
		public const string SharedMetaKey = "BilledEquipmentandServiceSummary";
		public const string SharedDbKey = "Billed Equipment and Service Summary";

		public BilledEquipmentandServiceSummary()
			: base("Billed Equipment and Service Summary", "Billed Equipment and Service Summary")
		{
			// No primary table is set. The view uses the BillingEquipmentAndServiceSummary
			// definition.
			this.PrimaryTableSchemaKey = "";
			Description = "View billed equipment and services as a summary.";
			ControlKey = "Standard";
			ParentKey = "AccountingReports";
			// EnabledInCairs7 is set to false for this entry.
			this.EnabledInCairs7 = false;
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			// The key segment "BilledEquipmentandServiceSumma" is matched exactly as written.
			AddViewListItem("Bill Summary Recurring And One Time Charges", "Auto.BilledEquipmentandServiceSumma.BillSummaryRecurringAndOneTimeCharges.List", "BillingEquipmentAndServiceSummary.LIST.Summary", "BillSummaryRecurringAndOneTimeCharges", DoSecurityLimits("Bill Summary Recurring And One Time Charges"), DoSearchGroup("Bill Summary Recurring And One Time Charges"));
		}
	} // end of class: BilledEquipmentandServiceSummary
} // end of namespace: Unique.CAIRS.Menus
