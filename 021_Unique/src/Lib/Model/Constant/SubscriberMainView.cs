/*
 * Gives the SubscriberMainView table name and its eighteen column names as string constants, in
 * the ordered Fields array and in the nested Field class, with both listing the same names in the
 * same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SubscriberMainView
    {
        public const string TableName = "SubscriberMainView";

        /// <summary>
        /// Eighteen names. The name parts run First_Name, Middle_Name, Last_Name at indexes 1 to 3,
        /// not in SubscriberMain's order, and Site and Organization sit beside their GUID names.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID",
            "First_Name",
            "Middle_Name",
            "Last_Name",
            "Rank",
            "Email_Address",
            "Publishing_Option",
            "User_Name",
            "ProfileGUID",
            "SiteGUID",
            "Site",
            "OrganizationGUID",
            "Organization",
            "Account_Type",
            "Is_Portal_Administrator",
            "Certificate_User_Name",
            "Certificate_Serial_Number",
            "CertiFicate_EDIPI",
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string First_Name = "First_Name";
            public const string Middle_Name = "Middle_Name";
            public const string Last_Name = "Last_Name";
            public const string Rank = "Rank";
            public const string Email_Address = "Email_Address";
            public const string Publishing_Option = "Publishing_Option";
            public const string User_Name = "User_Name";
            public const string ProfileGUID = "ProfileGUID";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Organization = "Organization";
            public const string Account_Type = "Account_Type";
            public const string Is_Portal_Administrator = "Is_Portal_Administrator";
            public const string Certificate_User_Name = "Certificate_User_Name";
            public const string Certificate_Serial_Number = "Certificate_Serial_Number";
            /// <summary>
            /// Both the identifier and the value are spelled CertiFicate_EDIPI, with a capital F.
            /// Code reading this column should use this constant rather than another class's
            /// Certificate_EDIPI constant.
            /// </summary>
            public const string CertiFicate_EDIPI = "CertiFicate_EDIPI";
        }
    }
}
