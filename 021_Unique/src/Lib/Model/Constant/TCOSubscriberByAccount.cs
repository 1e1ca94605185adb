namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TCOSubscriberByAccount database table.</summary>
    public static class TCOSubscriberByAccount
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TCOSubscriberByAccount";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "BillingAccountGUID",
            "GUID",
            "Telephone_Control_Officer",
            "First_Name",
            "Last_Name",
            "Email_Address",
            "Contact_Phone_Number",
            "Is_Portal_Administrator"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string BillingAccountGUID = "BillingAccountGUID";
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string Telephone_Control_Officer = "Telephone_Control_Officer";
            /// <summary>Smart key.</summary>
            public const string First_Name = "First_Name";
            /// <summary>Smart key.</summary>
            public const string Last_Name = "Last_Name";
            /// <summary>Smart key.</summary>
            public const string Email_Address = "Email_Address";
            /// <summary>Smart key.</summary>
            public const string Contact_Phone_Number = "Contact_Phone_Number";
            /// <summary>Smart key.</summary>
            public const string Is_Portal_Administrator = "Is_Portal_Administrator";
        }
    }
}
