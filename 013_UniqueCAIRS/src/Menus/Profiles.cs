/*
 * Registers the single "Profile Main" view under the "Security" entry. Both base arguments are
 * "Profiles", since SharedMetaKey and SharedDbKey hold the same text.
 */
using Unique.CAIRS;
using Unique.CAIRS.Common;
using Unique.CAIRS.Editing;
using Unique.LMT.BusinessObjects;
using Unique.Meta;
using Unique.CAIRS.Conversion;
using System.Collections.Generic;
using Unique.CAIRS.NotificationCenter;
using Unique.CAIRS.Ajax;
using Unique.CAIRS.OrdersTroubles;
using Unique.CTGB;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class Profiles : MenuBase
    {
        public const string SharedMetaKey = "Profiles";
        public const string SharedDbKey = "Profiles";

        public Profiles() : base(SharedMetaKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "Profile_Main";
            Description = "Manage profiles for users.  Profiles provide a group of privileges to a set of users in the system.";
            ControlKey = "Views"; //No special services that need to be passed.
            ParentKey = "Security";
        }

        public override void AddViewListItems()
        {
            // Schema "Profile_Main" repeats PrimaryTableSchemaKey as a literal, so the two must be
            // changed together.
            AddViewListItem("Profile Main", "Profile.List", "Profiles.LIST", "Profile_Main", DoSecurityLimits("Profile Main"), DoSearchGroup("Profile Main"));
        }
    }
}
