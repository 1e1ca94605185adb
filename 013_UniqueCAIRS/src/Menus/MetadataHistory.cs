using System.Collections.Generic;
using Unique.Meta;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Menu of imported metadata history, under SystemMetadataKey, built on SystemMetadataHistory.
    /// </summary>
    public class MetadataHistory : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "MetadataHistory";
        /// <summary>
        /// The db key contains a space, so it differs from the meta key.
        /// </summary>
        public const string SharedDbKey = "Metadata History";

        #endregion

        #region "Constructors"

        public MetadataHistory() : base(SharedDbKey, "Metadata History")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "SystemMetadataHistory";
            Description = @"Shows imported metadata history.";
            ControlKey = "Standard";
            ParentKey = "SystemMetadataKey";
        }

        #endregion

        #region "Methods"

        /// <summary>
        /// One view whose caption "System Metadata History" is the key for its limits and search
        /// group.
        /// </summary>
        public override void AddViewListItems()
        {
            AddViewListItem("System Metadata History", "SystemMetadataHistory.List", "SystemMetadataHistory.LIST",
                "SystemMetadataHistory", DoSecurityLimits("System Metadata History"),
                DoSearchGroup("System Metadata History"));
        }

        #endregion
    }
}
