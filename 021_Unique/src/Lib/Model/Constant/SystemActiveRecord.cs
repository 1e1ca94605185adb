namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemActiveRecord database table.</summary>
    public static class SystemActiveRecord
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemActiveRecord";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
        }
    }
}
