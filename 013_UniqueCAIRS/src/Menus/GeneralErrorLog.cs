/*
 * Defines the General Error Log menu under ServiceManagement, with one summary view over the
 * ServiceExceptionLog schema.
 */
using System;
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class GeneralErrorLog : MenuBase
    {
        public const string SharedMetaKey = "GeneralErrorLog";
        public const string SharedDbKey = "General Error Log";

        public GeneralErrorLog()
            : base(SharedDbKey, SharedDbKey)
        {
            PrimaryTableSchemaKey = "ServiceExceptionLog";

            Description = "Use to view errors and/or exceptions which have occurred within the system.";
            ControlKey = "Standard";
            ParentKey = "ServiceManagement";
        }

        public override void AddViewListItems()
        {
            // The caption "Service Exception Log" is both the displayed name and the key for the
            // security and search lookups.
            AddViewListItem("Service Exception Log", "Auto.GeneralErrorLog.ServiceExceptionLog.List", "ServiceExceptionLog.LIST.Summary", "ServiceExceptionLog", DoSecurityLimits("Service Exception Log"), DoSearchGroup("Service Exception Log"));
        }
    }
}
