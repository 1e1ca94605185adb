/*
 * Registers two views under "SetManagement" and gives one of them, "Directory Simple List", a
 * fixed filter in DoSearchGroup. "Set Main" has no case, so it gets the MenuBase search group.
 */
using System;
using Unique.CAIRS;
using Unique.CAIRS.Common;
using Unique.CAIRS.Editing;
using Unique.CAIRS.Ajax;
using Unique.LMT.BusinessObjects;
using Unique.Meta;
using Unique.CAIRS.Conversion;
using System.Collections.Generic;
using Unique.CAIRS.Ajax.SearchFields;
using Unique.CTGB;
using Unique.Meta.MetaSearch;


namespace Unique.CAIRS.Menus
{
    public class PublishedDirectory : MenuBase
    {
        public const string SharedMetaKey = "PublishedDirectory";
        public const string SharedDbKey = "Published Directory";

        public PublishedDirectory() : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "SetMain";
            Description = "Used by 411 Operators";
            ControlKey = "Standard";
            ParentKey = "SetManagement";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Set Main", "SetMain.List", "Actions.SetMain.LIST", "SetMain", DoSecurityLimits("Set Main"), DoSearchGroup("Set Main"));
            // The action key ends in .PUBLISHEDONLY, and DoSearchGroup adds a Publishing filter
            // for this same view name.
            AddViewListItem("Directory Simple List", "DirectorySimpleList.List", "DirectorySimpleList.LIST.PUBLISHEDONLY", "DirectorySimpleList", DoSecurityLimits("Directory Simple List"), DoSearchGroup("Directory Simple List"));
        }

        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Directory Simple List":
                    var result0 = new Group(" AND ");
                    result0.Groups = AddGroupsToSearchGroup(key);
                    // "Publishing" has no schema prefix and is compared with "=" as a Byte against
                    // "0", shown as "Published". It joins the nested groups set just before under
                    // the " AND " joiner.
                    result0.AddItem(
                        new Item()
                        {
                            Table = "",
                            Field = "Publishing",
                            Caption = "",
                            SearchType = "=",
                            IsNull = false,
                            Value = "0",
                            DisplayValue = "Published",
                            DataType = "Byte",
                            CompareTable = "",
                            CompareField = ""
                        }
                    );
                    return result0;
                default:
                    return base.DoSearchGroup(key);
            }
        }
    }
}
