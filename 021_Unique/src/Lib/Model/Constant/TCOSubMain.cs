namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TCOSubMain database table.</summary>
    public static class TCOSubMain
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TCOSubMain";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "Telephone_Control_Officer_Grp",
            "SubscriberGUID",
            "Last_Name",
            "First_Name",
            "Email_Address",
            "Contact_Phone_Number",
            "Rank"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string Telephone_Control_Officer_Grp = "Telephone_Control_Officer_Grp";
            /// <summary>Smart key.</summary>
            public const string SubscriberGUID = "SubscriberGUID";
            /// <summary>Smart key.</summary>
            public const string Last_Name = "Last_Name";
            /// <summary>Smart key.</summary>
            public const string First_Name = "First_Name";
            /// <summary>Smart key.</summary>
            public const string Email_Address = "Email_Address";
            /// <summary>Smart key.</summary>
            public const string Contact_Phone_Number = "Contact_Phone_Number";
            /// <summary>Smart key.</summary>
            public const string Rank = "Rank";
        }
    }
}
