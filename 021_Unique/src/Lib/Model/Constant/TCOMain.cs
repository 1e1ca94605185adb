namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TCOMain database table.</summary>
    public static class TCOMain
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TCOMain";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "Telephone_Control_Officer_Group",
            "Job_Title",
            "CommandingOfficerGUID",
            "Control_Number_Qty_Requested",
            "Limit_By_Organization",
            "Limit_Billing_Detail_By_Organization",
            "Limit_By_Account",
            "VIP_TCO",
            "Limit_By_CustomerCode"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string Telephone_Control_Officer_Group = "Telephone_Control_Officer_Group";
            /// <summary>Smart key.</summary>
            public const string Job_Title = "Job_Title";
            /// <summary>Smart key.</summary>
            public const string CommandingOfficerGUID = "CommandingOfficerGUID";
            /// <summary>Smart key.</summary>
            public const string Control_Number_Qty_Requested = "Control_Number_Qty_Requested";
            /// <summary>Smart key.</summary>
            public const string Limit_By_Organization = "Limit_By_Organization";
            /// <summary>Smart key.</summary>
            public const string Limit_Billing_Detail_By_Organization = "Limit_Billing_Detail_By_Organization";
            /// <summary>Smart key.</summary>
            public const string Limit_By_Account = "Limit_By_Account";
            /// <summary>Smart key.</summary>
            public const string VIP_TCO = "VIP_TCO";
            /// <summary>Smart key.</summary>
            public const string Limit_By_CustomerCode = "Limit_By_CustomerCode";
        }
    }
}
