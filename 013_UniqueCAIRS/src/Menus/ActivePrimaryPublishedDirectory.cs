/*
 * Defines a menu under SetManagement, on the SetMain schema, with two views. Only the "Directory
 * Simple List" view is narrowed: it requires both Publishing and Active_Or_Suspended to equal 0,
 * labelled Published and Active. The Set Main view falls through to MenuBase and gets no search
 * group.
 */
using System.Collections.Generic;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    /// <summary>                 
    /// Clean Key: "ActivePrimaryPublishedDirectory"
    /// DB Key: "Active Primary Published Directory"
    /// </summary>
    public class ActivePrimaryPublishedDirectory : MenuBase	//Key ~ ActivePrimaryPublishedDirectory
    {
        public const string SharedMetaKey = "ActivePrimaryPublishedDirectory";
        public const string SharedDbKey = "Active Primary Published Directory";
        public ActivePrimaryPublishedDirectory()
            : base("Active Primary Published Directory", "Active Primary Published Directory")
        {
            PrimaryTableSchemaKey = "SetMain";
            Description = @"Used by Okinawa Operators";
            ControlKey = "Standard";
            ParentKey = "SetManagement";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("Set Main", "SetMain.List", "Actions.SetMain.LIST", "SetMain", DoSecurityLimits("Set Main"), DoSearchGroup("Set Main"));
            AddViewListItem("Directory Simple List", "DirectorySimpleList.List", "DirectorySimpleList.LIST.ActivePublishedOnly", "DirectorySimpleList", DoSecurityLimits("Directory Simple List"), DoSearchGroup("Directory Simple List"));
        }
        
        /// <summary>
        /// AddViewListItems calls this during base construction, once per view name. Cases match
        /// the exact view string, so renaming a view without renaming its case here quietly drops
        /// the filter.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "Directory Simple List":
                    Group search1 = new Group(" AND ");
                    // This class does not override AddGroupsToSearchGroup, so the base returns an
                    // empty list. Only the two items below then restrict the view.
                    search1.Groups = AddGroupsToSearchGroup(key);
                    // Value holds the stored byte as text ("0"), and DisplayValue is the label
                    // shown for it.
                    search1.AddItem(new Item() { Table = "", Field = "Publishing", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Published", DataType = "Byte", CompareTable = "", CompareField = "" });
                    search1.AddItem(new Item() { Table = "", Field = "Active_Or_Suspended", Caption = "", SearchType = "=", IsNull = false, Value = "0", DisplayValue = "Active", DataType = "Byte", CompareTable = "", CompareField = "" });
                    return search1;
                default:
                    return base.DoSearchGroup(key);
            }
        }
    }
}
