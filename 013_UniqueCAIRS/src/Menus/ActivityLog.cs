/*
 * Defines the Activity Log menu under Security, on the User_Activity_Log schema, with a log list
 * and a per-field detail list. With no overrides, both views carry null security limits and a null
 * search group from MenuBase.
 */
using System.Collections.Generic;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    /// <summary>                 
    /// Clean Key: "ActivityLog"
    /// DB Key: "Activity Log"
    /// </summary>
    public class ActivityLog : MenuBase	//Key ~ ActivityLog
    {
        public const string SharedMetaKey = "ActivityLog";
        public const string SharedDbKey = "Activity Log";
        public ActivityLog()
            : base("Activity Log", "Activity Log")
        {
            PrimaryTableSchemaKey = "User_Activity_Log";
            Description = "View all database changes made by all users.";
            ControlKey = "Standard";
            ParentKey = "Security";
        }

        public override void AddViewListItems()
        {
            // Arguments map in order onto the new MenuView's ViewName, DisplayKey, ActionKey and
            // SchemaKey, followed by the limit list and the search group.
            AddViewListItem("User Activity Log", "UserActivityLog.List", "Actions.UserActivityLog.LIST", "User_Activity_Log", DoSecurityLimits("User Activity Log"), DoSearchGroup("User Activity Log"));
            AddViewListItem("User Activity Log Field Detail List", "UserActivityLogFieldDetail.List", "UserActivityLogFieldDetail.LIST", "UserActivityLogFieldDetailList", DoSecurityLimits("User Activity Log Field Detail List"), DoSearchGroup("User Activity Log Field Detail List"));
        }
    }
}
