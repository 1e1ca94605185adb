/*
 * Registers a Security menu whose four views list user certificate rows, and narrows each of those
 * views to rows where User_Status equals 1. AddViewListItems passes one caption to both
 * DoSecurityLimits and DoSearchGroup for each view, so the caption is the key that links a view to
 * its filter. DoSecurityLimits and AddGroupsToSearchGroup are not overridden here and come from
 * MenuBase.
 */
using System.Collections.Generic;
using Unique.Meta;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class MenuKeyUserCertificate : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "MenuKeyUserCertificate";
        /// <summary>
        /// The database key differs from SharedMetaKey by its hyphen, and only SharedDbKey is
        /// passed to the base constructor.
        /// </summary>
        public const string SharedDbKey = "MenuKey-UserCertificate";

        #endregion

        #region "Constructors"

        public MenuKeyUserCertificate() : base(SharedDbKey, "Users - Certificate")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "UserCertificate";
            Description = @"Manage all user accounts in the system.  Associate users to profiles";
            ControlKey = "Views";
            ParentKey = "Security";
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// Each caption here must match a case label in DoSearchGroup character for character,
        /// because C# string switches compare ordinally and case-sensitively; a caption that
        /// matches no case silently gets the base filter instead.
        /// </summary>
        public override void AddViewListItems()
        {
            // This view alone takes its second argument from the DisplayBasicMenuView form, while
            // the other three follow the UserCertificate.List.with... pattern with the grouping
            // they add.
            AddViewListItem("User Certificate", "DisplayBasicMenuView.UserCertificate", "UserCertificate.LIST",
                "UserCertificate", DoSecurityLimits("User Certificate"), DoSearchGroup("User Certificate"));
            AddViewListItem("User Cert List By Profile", "UserCertificate.List.withProfiles",
                "UserCertificate.LIST.WithProfile", "UserCertListByProfile",
                DoSecurityLimits("User Cert List By Profile"), DoSearchGroup("User Cert List By Profile"));
            AddViewListItem("User Cert List By Site", "UserCertificate.List.withSites",
                "UserCertificate.LIST.WithSite", "UserCertListBySite", DoSecurityLimits("User Cert List By Site"),
                DoSearchGroup("User Cert List By Site"));
            AddViewListItem("User Cert List By Site And Profile", "UserCertificate.List.withSitesAndProfiles",
                "UserCertificate.LIST.WithSiteAndProfile", "UserCertListBySiteAndProfile",
                DoSecurityLimits("User Cert List By Site And Profile"),
                DoSearchGroup("User Cert List By Site And Profile"));
        }

        /// <summary>
        /// Builds a fresh filter on each call, so no two views share a Group object. Example: "User
        /// Cert List By Site" gives an AND group whose nested groups come from the base
        /// AddGroupsToSearchGroup for that caption, plus the item User_Status = 1.
        /// </summary>
        internal override Group DoSearchGroup(string key)
        {
            switch (key)
            {
                case "User Certificate":
                {
                    var group = new Group(" AND ");
                    // Assigning Groups replaces whatever nested list the new Group held, so the
                    // nested groups are exactly what AddGroupsToSearchGroup returns for this key.
                    group.Groups = AddGroupsToSearchGroup(key);
                    // Table, Caption and the Compare fields are left empty, so the field name,
                    // operator, value and data type alone define the condition.
                    group.AddItem(new Item
                    {
                        Table = "", Field = "User_Status", Caption = "", SearchType = "=", IsNull = false,
                        Value = "1",
                        DisplayValue = "", DataType = "Int16", CompareTable = "", CompareField = ""
                    });
                    return group;
                }
                case "User Cert List By Profile":
                {
                    var group = new Group(" AND ");
                    group.Groups = AddGroupsToSearchGroup(key);
                    group.AddItem(new Item
                    {
                        Table = "", Field = "User_Status", Caption = "", SearchType = "=", IsNull = false,
                        Value = "1",
                        DisplayValue = "", DataType = "Byte", CompareTable = "", CompareField = ""
                    });
                    return group;
                }
                case "User Cert List By Site":
                {
                    var group = new Group(" AND ");
                    group.Groups = AddGroupsToSearchGroup(key);
                    group.AddItem(new Item
                    {
                        Table = "", Field = "User_Status", Caption = "", SearchType = "=", IsNull = false,
                        Value = "1",
                        DisplayValue = "", DataType = "Byte", CompareTable = "", CompareField = ""
                    });
                    return group;
                }
                case "User Cert List By Site And Profile":
                {
                    var group = new Group(" AND ");
                    group.Groups = AddGroupsToSearchGroup(key);
                    group.AddItem(new Item
                    {
                        Table = "", Field = "User_Status", Caption = "", SearchType = "=", IsNull = false,
                        Value = "1",
                        DisplayValue = "", DataType = "Byte", CompareTable = "", CompareField = ""
                    });
                    return group;
                }
            }

            // Captions with no case above, such as a renamed view, fall through to MenuBase's
            // filter unchanged.
            return base.DoSearchGroup(key);
        }

        #endregion
    }
}
