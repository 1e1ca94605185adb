namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemMetadataAssociationPending database table.</summary>
    public static class SystemMetadataAssociationPending
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemMetadataAssociationPending";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "ParentCategory",
            "ParentKey",
            "ChildCategory",
            "ChildKey"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string ParentCategory = "ParentCategory";
            /// <summary>Smart key.</summary>
            public const string ParentKey = "ParentKey";
            /// <summary>Smart key.</summary>
            public const string ChildCategory = "ChildCategory";
            /// <summary>Smart key.</summary>
            public const string ChildKey = "ChildKey";
        }
    }
}
