namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the SystemGUIDSetting database table.</summary>
    public static class SystemGUIDSetting
    {
        /// <summary>Database table name</summary>
        public const string TableName = "SystemGUIDSetting";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "SettingKey",
            "RelatedGUID"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string SettingKey = "SettingKey";
            /// <summary>Smart key.</summary>
            public const string RelatedGUID = "RelatedGUID";
        }
    }
}
