namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TCOCustomerCodeAssoc database table.</summary>
    public static class TCOCustomerCodeAssoc
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TCOCustomerCodeAssoc";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "TCOGUID",
            "CustomerCodeGUID"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string TCOGUID = "TCOGUID";
            /// <summary>Smart key.</summary>
            public const string CustomerCodeGUID = "CustomerCodeGUID";
        }
    }
}
