/*
 * Declares the unofficial Bill Cycle menu under UnofficialAccounting, over BillingCycleHistory,
 * with one view filtered to unofficial accounts. DoSearchGroup builds an AND group from the base
 * nested groups plus Account_Type = 0 (Unofficial). This is the counterpart of the Account_Type =
 * 1 filter in BillCycleOfficial.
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
	/// This supplies the menu information for the BillCycleUnofficial section of the CAIRS application
	/// </summary>
	public class BillCycleUnofficial : MenuBase
	{
		public const string SharedMetaKey = "BillCycleUnofficial";
		public const string SharedDbKey = "Bill Cycle - Unofficial";

		/// <summary>
		/// Unlike the official menu, this constructor sets no SystemSettingsVisibility map.
		/// </summary>
		public BillCycleUnofficial()
			: base("Bill Cycle - Unofficial", "Run Bill Requests - Unofficial")
		{
			this.PrimaryTableSchemaKey = "BillingCycleHistory";
			Description = "View information about billing cycles.";
			ControlKey = "Views";
			ParentKey = "UnofficialAccounting";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			AddViewListItem("Billing Cycle History", "BillingCycleHistory.List", "BillingCycleHistory.LIST", "BillingCycleHistory", DoSecurityLimits("Billing Cycle History"), DoSearchGroup("Billing Cycle History"));
		}

		/// <summary>
		/// For example, DoSearchGroup("Billing Cycle History") returns one group with the item
		/// Account_Type = "0" typed Byte. Any other name, including a misspelt view name, gets the
		/// base group with no account type filter.
		/// </summary>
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
							Value=@"0",
							DisplayValue=@"Unofficial",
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
	} // end of class: BillCycleUnofficial
} // end of namespace: Unique.CAIRS.Menus
