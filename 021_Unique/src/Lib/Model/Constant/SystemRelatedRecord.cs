namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemRelatedRecord database table.</summary>
    public static class SystemRelatedRecord
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemRelatedRecord";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "ParentRecordGUID",
            "ChildRecordGUID"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string ParentRecordGUID = "ParentRecordGUID";
            /// <summary>Smart key.</summary>
            public const string ChildRecordGUID = "ChildRecordGUID";
        }
    }
}
