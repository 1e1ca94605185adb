namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TDMToVoipLookupItems database table.</summary>
    public static class TDMToVoipLookupItem
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TDMToVoipLookupItems";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "TDMToVoipLookupMainGuid",
            "DN",
            "MACAddress",
            "SetType",
            "Switch",
            "IPAddress",
            "Features",
            "Description",
            "Misc1",
            "Misc2",
            "Misc3",
            "Misc4",
            "Misc5"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string TDMToVoipLookupMainGuid = "TDMToVoipLookupMainGuid";
            /// <summary>Smart key.</summary>
            public const string DN = "DN";
            /// <summary>Smart key.</summary>
            public const string MACAddress = "MACAddress";
            /// <summary>Smart key.</summary>
            public const string SetType = "SetType";
            /// <summary>Smart key.</summary>
            public const string Switch = "Switch";
            /// <summary>Smart key.</summary>
            public const string IPAddress = "IPAddress";
            /// <summary>Smart key.</summary>
            public const string Features = "Features";
            /// <summary>Smart key.</summary>
            public const string Description = "Description";
            /// <summary>Smart key.</summary>
            public const string Misc1 = "Misc1";
            /// <summary>Smart key.</summary>
            public const string Misc2 = "Misc2";
            /// <summary>Smart key.</summary>
            public const string Misc3 = "Misc3";
            /// <summary>Smart key.</summary>
            public const string Misc4 = "Misc4";
            /// <summary>Smart key.</summary>
            public const string Misc5 = "Misc5";
        }
    }
}
