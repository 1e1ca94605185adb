namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TCODirectAccountAssoc database table.</summary>
    public static class TCODirectAccountAssoc
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TCODirectAccountAssoc";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "TCOGUID",
            "AccountGUID"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string TCOGUID = "TCOGUID";
            /// <summary>Smart key.</summary>
            public const string AccountGUID = "AccountGUID";
        }
    }
}
