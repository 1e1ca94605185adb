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
	/// This supplies the menu information for the BillingGeneralSettings section of the CAIRS application
	/// </summary>
	public class BillingGeneralSettings : MenuBase
	{
		public const string SharedMetaKey = "BillingGeneralSettings";
		public const string SharedDbKey = "Billing General Settings";

		/// <summary>
		/// The SystemSettings table is shared by other settings menus. The Category filter below
		/// limits this entry to Billing rows.
		/// </summary>
		public BillingGeneralSettings()
			: base("Billing General Settings", "Billing General Settings")
		{
			this.PrimaryTableSchemaKey = "SystemSettings";
			Description = "Manage billing general settings.";
			ControlKey = "Views";
			ParentKey = "BillingSettings";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			AddViewListItem("System Settings", "SystemSettings.List", "SystemSettings.LIST", "SystemSettings", DoSecurityLimits("System Settings"), DoSearchGroup("System Settings"));
		}

		internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key)
		{
			switch (key)
			{
				case "System Settings" :
					{
						Unique.Meta.MetaSearch.Group group1 = new Unique.Meta.MetaSearch.Group(" AND ");
						group1.Groups = AddGroupsToSearchGroup(key);
						// The string comparison is on Category "Billing". Other categories in the
						// table are excluded.
						group1.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Category",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"Billing",
							DisplayValue=@"",
							DataType=@"String",
							CompareTable=@"",
							CompareField=@"",
						});
						return group1;
					}

				default :
					return base.DoSearchGroup(key);
			}
		} // end of method: DoSearchGroup
	} // end of class: BillingGeneralSettings
} // end of namespace: Unique.CAIRS.Menus
