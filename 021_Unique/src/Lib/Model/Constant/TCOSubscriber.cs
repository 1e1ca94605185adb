namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TCOSubscribers database table.</summary>
    public static class TCOSubscriber
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TCOSubscribers";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "TCOGUID",
            "SubscriberGUID"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string TCOGUID = "TCOGUID";
            /// <summary>Smart key.</summary>
            public const string SubscriberGUID = "SubscriberGUID";
        }
    }
}
