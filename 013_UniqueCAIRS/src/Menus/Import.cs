/* ---------------------------------------------------------------------
 * Import Menu Class
 * 
 *
 * Overview
 * --------
 * All files in this source directory (metadata/menus) pertain to loading
 * the menus for CAIRS.Net. The files are organized slightly differently,
 * but the hierarchy of the classes mimic CAIRS.Net so that developers can
 * visualize the menu layout easily.
 * 
 * All class names will match the CAIRS.Net names for the menus. All
 * references will use the actual strings used in CAIRS.Net. Additional
 * menu classes will be added with there appropriate class names.
 * ---------------------------------------------------------------------
 */


using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    /// <summary>
    /// Container for the import review menus under Data Sync Center.
    /// </summary>
    public class Import : MenuBase
    {
        public const string SharedMetaKey = "Import";
        public const string SharedDbKey = "Import";

        /// <summary>
        /// The db key passed to base is "Import External Data", not SharedDbKey.
        /// </summary>
        public Import()
            : base(SharedMetaKey, "Import External Data")
        {
            // No primary table, since the menu holds only child menus.
            PrimaryTableSchemaKey = "";

            Description = "Import data from external databases or files into the cairs.net database.";
            ControlKey = "Standard";
            ParentKey = "DataSyncCenter";
        }

        /// <summary>
        /// The raw import review comes before the translated one, and the menu lists them in that
        /// order.
        /// </summary>
        public override void AddChildListItems()
        {
            AddChildListItem(new ReviewRawConnectivityImport());
            AddChildListItem(new ReviewTranslatedConnectivityImport());
        }
    }
}
