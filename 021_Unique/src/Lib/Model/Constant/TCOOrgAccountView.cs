namespace Unique.Lib.Model.Constant
{
    // <summary>Constants for the TCOOrgAccountView database table.</summary>
    public static class TCOOrgAccountView
    {
        /// <summary>Database table name</summary>
        public const string TableName = "TCOOrgAccountView";

        /// <summary>Collection of field names</summary>
        public readonly static string[] Fields = new string[]
        {
            "Telephone_Control_Officer_Grp",
            "JobTitle",
            "AccountNumber",
            "OrgName",
            "OrgAbbreviation",
            "OrgCode",
            "AcctGuid"
        };

        /// <summary>Constants for the fields on the database table.</summary>
        public static class Field
        {
            /// <summary>Smart key.</summary>
            public const string Telephone_Control_Officer_Grp = "Telephone_Control_Officer_Grp";
            /// <summary>Smart key.</summary>
            public const string JobTitle = "JobTitle";
            /// <summary>Smart key.</summary>
            public const string AccountNumber = "AccountNumber";
            /// <summary>Smart key.</summary>
            public const string OrgName = "OrgName";
            /// <summary>Smart key.</summary>
            public const string OrgAbbreviation = "OrgAbbreviation";
            /// <summary>Smart key.</summary>
            public const string OrgCode = "OrgCode";
            /// <summary>Smart key.</summary>
            public const string AcctGuid = "AcctGuid";
        }
    }
}
