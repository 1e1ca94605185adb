/*
 * Defines the General Task Package menu under ConfigurationPackages, with a view of configuration
 * packages and a view of package categories. DoSearchGroup narrows the package list by
 * Package_Type and leaves every other caption to the base class.
 */
using System;

using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class GeneralTaskPackage : MenuBase
    {
        public const string SharedMetaKey = "GeneralTaskPackage";
        public const string SharedDbKey = "General Task Package";

        public GeneralTaskPackage()
            : base(SharedDbKey, SharedDbKey)
        {
            // The primary table schema key is left empty, although both views name their own
            // schemas.
            PrimaryTableSchemaKey = "";

            Description = "Manage packages of equipment, services, and other information specific to General Task records for use when creating work order in the subscriber portal.";
            ControlKey = "Views";
            ParentKey = "ConfigurationPackages";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Configuration Package List", "Auto.GeneralTaskPackage.ConfigurationPackageList.List", "ConfigurationPackage.LIST.Summary", "ConfigurationPackageList", DoSecurityLimits("Configuration Package List"), DoSearchGroup("Configuration Package List"));
            AddViewListItem("Configuration Package Category", "ConfigurationPackageCategory.List", "ConfigurationPackageCategory.LIST", "ConfigurationPackageCategory", DoSecurityLimits("Configuration Package Category"), DoSearchGroup("Configuration Package Category"));
        }

        /// <summary>
        /// For "Configuration Package List" it builds a group with the " AND " connector whose
        /// nested groups come from AddGroupsToSearchGroup. It then adds the Package_Type condition,
        /// so the result is those nested groups together with Package_Type = 4.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Configuration Package List":
                    Group g0 = new Group(" AND ");
                    g0.Groups = AddGroupsToSearchGroup(key);
                    // Only show General Task packages
                    g0.AddItem(new Item { Table = "", Field = "Package_Type", Caption = "", SearchType = "=", IsNull = false, Value = "4", DisplayValue = "", DataType = "Byte", CompareTable = "", CompareField = "" });
                    return g0;

                // "Configuration Package Category" and any other caption take the base filter.
                default:
                    return base.DoSearchGroup(key);
            }
        }
    }
}
