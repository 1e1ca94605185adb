/*
 * Declares the official Bill Cycle menu over BillingCycleHistory and limits its single view to
 * official accounts. AddViewListItems passes "Billing Cycle History" to DoSearchGroup, which
 * returns an AND group of base nested groups plus Account_Type = 1 (Official). BillCycleUnofficial
 * registers the same view name with Account_Type = 0, so the two menus split one history table by
 * account type.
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
	/// This supplies the menu information for the BillCycleOfficial section of the CAIRS application
	/// </summary>
	public class BillCycleOfficial : MenuBase
	{
		/// <summary>
		/// The meta key constant is named SharedKey here rather than SharedMetaKey.
		/// </summary>
		public const string SharedKey = "BillCycleOfficial";
		public const string SharedDbKey = "Bill Cycle - Official";

		public BillCycleOfficial()
			: base("Bill Cycle - Official", "Run Bill Requests - Official")
		{
			this.PrimaryTableSchemaKey = "BillingCycleHistory";
			Description = "View information about billing cycles.";
			ControlKey = "Views";
			ParentKey = "OfficialAccounting";
			// Maps the setting name "Official Billing System" to the single value "Classic".
			// BillCycleUnofficial sets no such map.
			this.SystemSettingsVisibility = new Dictionary<string, List<string>> {  {"Official Billing System", new List<string>{"Classic"}} };
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			AddViewListItem("Billing Cycle History", "BillingCycleHistory.List", "BillingCycleHistory.LIST", "BillingCycleHistory", DoSecurityLimits("Billing Cycle History"), DoSearchGroup("Billing Cycle History"));
		}

		internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key)
		{
			switch (key)
			{
				case "Billing Cycle History" :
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
					return base.DoSearchGroup(key);
			}
		} // end of method: DoSearchGroup
	} // end of class: BillCycleOfficial
} // end of namespace: Unique.CAIRS.Menus
