namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TDMToVoipAssociationMain database table.</summary>
    public static class TDMToVoipAssociationMain
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TDMToVoipAssociationMain";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "Association_Set",
            "From_SwitchGuid",
            "To_SwitchGuid",
            "LookupMainGuid"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string Association_Set = "Association_Set";
            /// <summary>Smart key.</summary>
            public const string From_SwitchGuid = "From_SwitchGuid";
            /// <summary>Smart key.</summary>
            public const string To_SwitchGuid = "To_SwitchGuid";
            /// <summary>Smart key.</summary>
            public const string LookupMainGuid = "LookupMainGuid";
        }
    }
}
