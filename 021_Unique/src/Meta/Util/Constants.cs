namespace Unique.Meta.Util
{
    /// <summary>
    /// The model state keys of the metadata transfer actions (SystemMetadataMain.LIST.Export):
    /// the category to export goes in under MetadataCategoryKey, and the server returns the
    /// category's MetaJSONStorage under CustomValueKey.
    /// </summary>
    public static class Constants
    {
        /// <summary>The SystemMetadataCategory whose metadata the export loads.</summary>
        public const string MetadataCategoryKey = "Category";

        /// <summary>The MetaJSONStorage the export returns.</summary>
        public const string CustomValueKey = "ReturnValue";
    }
}
