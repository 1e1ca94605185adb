/*
 * Defines the Imported Metadata File History menu under SystemMetadataKey, with one view over the
 * SystemMetadataImportFile schema. That view uses the base filter.
 */
using Unique.Meta.MetaSearch;

namespace Unique.CAIRS.Menus
{
    public class ImportedMetadataFileHistory : MenuBase
    {
        public const string SharedMetaKey = "ImportedMetadataFileHistory";
        public const string SharedDbKey = "Imported Metadata File History";

        /// <summary>
        /// The first base argument is SharedDbKey and the second is the differently worded literal
        /// "Metadata Imported File History". SharedMetaKey is not passed.
        /// </summary>
        public ImportedMetadataFileHistory()
            : base(SharedDbKey, "Metadata Imported File History")
        {
            PrimaryTableSchemaKey = "SystemMetadataImportFile";

            Description = "Shows all imported metadata files.";
            ControlKey = "Standard";
            ParentKey = "SystemMetadataKey";
        }

        public override void AddViewListItems()
        {
            AddViewListItem("System Metadata Import File", "SystemMetadataImportFile.List", "SystemMetadataImportFile.LIST", "SystemMetadataImportFile", DoSecurityLimits("System Metadata Import File"), DoSearchGroup("System Metadata Import File"));
        }
    }
}
