using System.Collections.Generic;
using Unique.Meta;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Security menu listing logged-in users, built on the SecurityMonitor table.
    /// </summary>
    public class LoggedinUsers : MenuBase
    {
        #region "Constants"

        /// <summary>
        /// The meta key has no spaces but the db key does, so code that looks this menu up by db
        /// key must use "Logged in Users".
        /// </summary>
        public const string SharedMetaKey = "LoggedinUsers";
        public const string SharedDbKey = "Logged in Users";

        #endregion

        #region "Constructors"

        public LoggedinUsers() : base(SharedDbKey, "Logged in Users")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "SecurityMonitor";
            Description =
                @"Shows all users logged into the system.  View database changes made by a single user.";
            ControlKey = "Views";
            ParentKey = "Security";
        }

        #endregion

        #region "Methods"

        public override void AddViewListItems()
        {
            // Only one view; its caption "Security Monitor" is the key passed to the limit and
            // search lookups.
            AddViewListItem("Security Monitor", "SecurityMonitor.List", "SecurityMonitor.LIST", "SecurityMonitor",
                DoSecurityLimits("Security Monitor"), DoSearchGroup("Security Monitor"));
        }

        #endregion
    }
}
