/*
 * Defines a Standard menu under ServiceManagement, on the UserActivityLogConversionTask schema,
 * with one list view. It overrides only AddViewListItems, so the menu has no children and the view
 * has no search group or security limits.
 */
using System.Collections.Generic;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    /// <summary>                 
    /// Clean Key: "ActivityLogConversionTask"
    /// DB Key: "Activity Log Conversion Task"
    /// </summary>
    public class ActivityLogConversionTask : MenuBase	//Key ~ ActivityLogConversionTask
    {
        public const string SharedMetaKey = "ActivityLogConversionTask";
        public const string SharedDbKey = "Activity Log Conversion Task";
        public ActivityLogConversionTask()
            : base("Activity Log Conversion Task", "Activity Log Conversion Task")
        {
            PrimaryTableSchemaKey = "UserActivityLogConversionTask";
            Description = "Converts the old model state based activity logs to the new format.";
            ControlKey = "Standard";
            ParentKey = "ServiceManagement";
        }

        public override void AddViewListItems()
        {
            // This ActionKey has no "Actions." prefix, unlike the ActivityLog list view. The key
            // reaches MenuView.ActionKey exactly as written.
            AddViewListItem("User Activity Log Conversion Task", "UserActivityLogConversionTask.List", "UserActivityLogConversionTask.LIST", "UserActivityLogConversionTask", DoSecurityLimits("User Activity Log Conversion Task"), DoSearchGroup("User Activity Log Conversion Task"));
        }
    }
}
