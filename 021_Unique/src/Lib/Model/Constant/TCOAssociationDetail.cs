namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TCOAssociationDetails database table.</summary>
    public static class TCOAssociationDetail
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TCOAssociationDetails";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "GUID",
            "CustomerCodeGUID",
            "AccountGUID",
            "OrgGUID",
            "Telephone_Control_Officer_Group",
            "Job_Title",
            "Customer_Code",
            "Account_Number",
            "Organization_Name",
            "Organization_Path"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string GUID = "GUID";
            /// <summary>Smart key.</summary>
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            /// <summary>Smart key.</summary>
            public const string AccountGUID = "AccountGUID";
            /// <summary>Smart key.</summary>
            public const string OrgGUID = "OrgGUID";
            /// <summary>Smart key.</summary>
            public const string Telephone_Control_Officer_Group = "Telephone_Control_Officer_Group";
            /// <summary>Smart key.</summary>
            public const string Job_Title = "Job_Title";
            /// <summary>Smart key.</summary>
            public const string Customer_Code = "Customer_Code";
            /// <summary>Smart key.</summary>
            public const string Account_Number = "Account_Number";
            /// <summary>Smart key.</summary>
            public const string Organization_Name = "Organization_Name";
            /// <summary>Smart key.</summary>
            public const string Organization_Path = "Organization_Path";
        }
    }
}
