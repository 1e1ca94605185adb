/*
 * Declares the official Billing History menu under OfficialAccounting with three views over billed
 * history and bill execution data. AddViewListItems asks DoSearchGroup for each view's filter.
 * Only Portal Bill Combined Summary has a case, which adds Account_Type = 1 (Official) to an AND
 * group. Billed History and Portal Balance Combined Detail fall through to the base.
 */
using System;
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
	/// This supplies the menu information for the BillingHistoryOfficial section of the CAIRS application
	/// </summary>
	public class BillingHistoryOfficial : MenuBase
	{
		/// <summary>
		/// The meta key constant is named SharedKey here, as in BillCycleOfficial.
		/// </summary>
		public const string SharedKey = "BillingHistoryOfficial";
		public const string SharedDbKey = "Billing History-Official";

		public BillingHistoryOfficial()
			: base("Billing History-Official", "Billing History - Official")
		{
			this.PrimaryTableSchemaKey = "BilledHistory";
			Description = "View aggregated billing information.";
			ControlKey = "Views";
			ParentKey = "OfficialAccounting";
			// The same map, "Official Billing System" to "Classic", is set on BillCycleOfficial.
			this.SystemSettingsVisibility = new Dictionary<string, List<string>> {  {"Official Billing System", new List<string>{"Classic"}} };
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			AddViewListItem("Billed History", "BilledHistory.List", "Actions.BilledHistory.LIST", "BilledHistory", DoSecurityLimits("Billed History"), DoSearchGroup("Billed History"));
			// The detail view and the summary below both draw on BillExecution lists, but only the
			// summary is narrowed to official accounts by DoSearchGroup.
			AddViewListItem("Portal Balance Combined Detail", "BillExecution.List.ListDetails", "BillExecution.LIST", "PortalBalanceCombinedDetail", DoSecurityLimits("Portal Balance Combined Detail"), DoSearchGroup("Portal Balance Combined Detail"));
			AddViewListItem("Portal Bill Combined Summary", "BillExecution.List.Summary", "BillExecution.LIST.Summary", "PortalBillCombinedSummary", DoSecurityLimits("Portal Bill Combined Summary"), DoSearchGroup("Portal Bill Combined Summary"));
		}

		internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key)
		{
			switch (key)
			{
				case "Portal Bill Combined Summary" :
					{
						Unique.Meta.MetaSearch.Group group1 = new Unique.Meta.MetaSearch.Group(" AND ");
						group1.Groups = AddGroupsToSearchGroup(key);
						group1.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Account_Type",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"1",
							DisplayValue=@"Official",
							DataType=@"Byte",
							CompareTable=@"",
							CompareField=@"",
						});
						return group1;
					}

				default :
					// Billed History and Portal Balance Combined Detail arrive here and get the
					// base group.
					return base.DoSearchGroup(key);
			}
		} // end of method: DoSearchGroup
	} // end of class: BillingHistoryOfficial
} // end of namespace: Unique.CAIRS.Menus
