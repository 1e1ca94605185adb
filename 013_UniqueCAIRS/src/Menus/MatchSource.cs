using Unique.Meta;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Match-source menu under CollectRawDataRoot. It adds no view list items of its own, so it
    /// keeps whatever MenuBase provides.
    /// </summary>
    public class MatchSource : MenuBase
    {
        #region "Constants"

        public const string SharedMetaKey = "MatchSource";
        public const string SharedDbKey = "MatchSource";

        #endregion

        #region "Constructors"

        /// <summary>
        /// The db key and meta key are the same, so either lookup finds it.
        /// </summary>
        public MatchSource() : base(SharedDbKey, "Match Source")
        {
            /*
			* Purpose: These statements are used to Initialize private variables for this class. 
			* Step 1) Base.PrimaryTableSchemaKey is set to the primary table schema key.
			* Step 2) Base.Description is set to the description of the table.
			* Step 3) Base.ControlKey is set to describe the type of main menu that will be generated.
			* Step 4) Base.ParentKey is set to the menu that will be the parent menu of this menu.
			*/
            PrimaryTableSchemaKey = "MatchSource";
            Description =
                @"Source of match patterns.  Match sources relate to collection sources, and determine how raw data is processed and related to other data in the system.";
            ControlKey = "Standard";
            ParentKey = "CollectRawDataRoot";
        }

        #endregion
    }
}
