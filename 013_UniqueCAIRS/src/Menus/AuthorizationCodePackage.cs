/*
 * Declares the Authorization Code Package menu under ConfigurationPackages and registers two
 * configuration package views. AddViewListItems asks DoSearchGroup for each view's filter. Only
 * Configuration Package List has a case, which narrows the package list to Package_Type 2, while
 * the category view falls through to the base.
 */
using System;
using System.Configuration;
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
	/// This supplies the menu information for the AuthorizationCodePackage section of the CAIRS application
	/// </summary>
	public class AuthorizationCodePackage : MenuBase
	{
		public const string SharedMetaKey = "AuthorizationCodePackage";
		public const string SharedDbKey = "Authorization Code Package";

		public AuthorizationCodePackage()
			: base("Authorization Code Package", "Authorization Code Package")
		{
			this.PrimaryTableSchemaKey = "";
			Description = "Manage packages of equipment, services, and other information specific to Authorization Code records for use when creating work order in the subscriber portal.";
			ControlKey = "Views";
			ParentKey = "ConfigurationPackages";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			AddViewListItem("Configuration Package List", "Auto.AuthorizationCodePackage.ConfigurationPackageList.List", "ConfigurationPackage.LIST.Summary", "ConfigurationPackageList", DoSecurityLimits("Configuration Package List"), DoSearchGroup("Configuration Package List"));
			AddViewListItem("Configuration Package Category", "ConfigurationPackageCategory.List", "ConfigurationPackageCategory.LIST", "ConfigurationPackageCategory", DoSecurityLimits("Configuration Package Category"), DoSearchGroup("Configuration Package Category"));
		}

		/// <summary>
		/// For "Configuration Package List", the result is an AND group plus the single item
		/// Package_Type = 2. Its nested groups come from the base AddGroupsToSearchGroup, because
		/// this class does not override that method. The value is text typed as Byte. The case
		/// label must match the view name passed in AddViewListItems exactly, or the view silently
		/// gets the base group.
		/// </summary>
		internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key)
		{
			switch (key)
			{
				case "Configuration Package List" :
					{
						Unique.Meta.MetaSearch.Group group1 = new Unique.Meta.MetaSearch.Group(" AND ");
						group1.Groups = AddGroupsToSearchGroup(key);
						group1.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Package_Type",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"2",
							DisplayValue=@"",
							DataType=@"Byte",
							CompareTable=@"",
							CompareField=@"",
						});
						return group1;
					}

				default :
					// Configuration Package Category, and any other name, get the base group.
					return base.DoSearchGroup(key);
			}
		} // end of method: DoSearchGroup
	} // end of class: AuthorizationCodePackage
} // end of namespace: Unique.CAIRS.Menus
