namespace Unique.Meta.Util
{
    /// <summary>
    /// The operations on stored metadata items and the model-state values each one reads.
    /// </summary>
    public static class DbMetaDataOperator
    {
        /// <summary>
        /// The select of a metadata item (SystemMetadataMain.SELECT) that also returns the
        /// item's parent's own metadata when the parent is given (e.g. the external integration a
        /// report is opened under, returned as CustomDTOValue).
        /// </summary>
        public static class SelectDbItemReturningDbItemWithCustomColumns
        {
            /// <summary>The model-state keys (by name) of the parent: its key and its category.</summary>
            public enum PropertyValues
            {
                ParentKey,
                ParentCategory
            }
        }
    }
}
