/*
 * Gives the SubscriberManagerAssocList table name and its forty-nine column names as string
 * constants, in an ordered Fields array and a nested Field class with the same names in the same
 * order. TCOIdentityGUID and ResourceManagerIdentityGUID come first. The remaining forty-seven
 * names repeat SubscriberMain's list in SubscriberMain's order. Because of the two leading names,
 * every shared column sits two places later than in SubscriberMain.Fields, so positional code
 * written for one list does not carry over unchanged.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SubscriberManagerAssocList
    {
        /// <summary>
        /// A const, compiled into every caller, so callers must be rebuilt when it changes.
        /// </summary>
        public const string TableName = "SubscriberManagerAssocList";
        /// <summary>
        /// Forty-nine names. For example, GUID moves from index 0 in SubscriberMain.Fields to index
        /// 2 here, and Subscriber_Date_5 moves from 46 to 48. The array reference is readonly but
        /// its elements are not, and every reader shares this one instance.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "TCOIdentityGUID",
            "ResourceManagerIdentityGUID",
            "GUID",
            "SiteGUID",
            "OrganizationGUID",
            "Authorized",
            "Disabled",
            "Last_Name",
            "First_Name",
            "Middle_Name",
            "Job_Description",
            "Alt_Sub_Number",
            "Rank",
            "Branch",
            "Grade",
            "Rate",
            "Email_Address",
            "Subscriber_Id",
            "Contact_Phone_Number",
            "ProfileGUID",
            "User_Name",
            "Publishing_Option",
            "Key_Word",
            "DateAdded",
            "AddedFrom",
            "ActiveDirEntry",
            "CommandingOfficerGUID",
            "Account_Type",
            "Password",
            "Password_Reset",
            "Comments",
            "Subscriber_Misc_1",
            "Subscriber_Misc_2",
            "Subscriber_Misc_3",
            "Subscriber_Misc_4",
            "Subscriber_Misc_5",
            "Is_Portal_Administrator",
            "Portal_Request",
            "Certificate_User_Name",
            "Certificate_Serial_Number",
            "Certificate_EDIPI",
            "CertificateBytes",
            "Last_Login_Date",
            "Last_Login_Location",
            "Subscriber_Date_1",
            "Subscriber_Date_2",
            "Subscriber_Date_3",
            "Subscriber_Date_4",
            "Subscriber_Date_5",
        };

        /// <summary>
        /// Values repeat identifiers, so each of the forty-seven shared constants is the same
        /// string as the constant with that name in SubscriberMain.Field.
        /// </summary>
        public static class Field
        {
            /// <summary>
            /// The two leading names have no counterpart in SubscriberMain, and they head both
            /// lists.
            /// </summary>
            public const string TCOIdentityGUID = "TCOIdentityGUID";
            public const string ResourceManagerIdentityGUID = "ResourceManagerIdentityGUID";
            /// <summary>
            /// From here on the names match SubscriberMain in order, shifted by two positions.
            /// </summary>
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Authorized = "Authorized";
            public const string Disabled = "Disabled";
            public const string Last_Name = "Last_Name";
            public const string First_Name = "First_Name";
            public const string Middle_Name = "Middle_Name";
            public const string Job_Description = "Job_Description";
            public const string Alt_Sub_Number = "Alt_Sub_Number";
            public const string Rank = "Rank";
            public const string Branch = "Branch";
            public const string Grade = "Grade";
            public const string Rate = "Rate";
            public const string Email_Address = "Email_Address";
            public const string Subscriber_Id = "Subscriber_Id";
            public const string Contact_Phone_Number = "Contact_Phone_Number";
            public const string ProfileGUID = "ProfileGUID";
            public const string User_Name = "User_Name";
            public const string Publishing_Option = "Publishing_Option";
            public const string Key_Word = "Key_Word";
            public const string DateAdded = "DateAdded";
            public const string AddedFrom = "AddedFrom";
            public const string ActiveDirEntry = "ActiveDirEntry";
            /// <summary>
            /// CommandingOfficerGUID is at index 26 here, against 24 in SubscriberMain.
            /// </summary>
            public const string CommandingOfficerGUID = "CommandingOfficerGUID";
            public const string Account_Type = "Account_Type";
            public const string Password = "Password";
            public const string Password_Reset = "Password_Reset";
            public const string Comments = "Comments";
            public const string Subscriber_Misc_1 = "Subscriber_Misc_1";
            public const string Subscriber_Misc_2 = "Subscriber_Misc_2";
            public const string Subscriber_Misc_3 = "Subscriber_Misc_3";
            public const string Subscriber_Misc_4 = "Subscriber_Misc_4";
            public const string Subscriber_Misc_5 = "Subscriber_Misc_5";
            public const string Is_Portal_Administrator = "Is_Portal_Administrator";
            public const string Portal_Request = "Portal_Request";
            public const string Certificate_User_Name = "Certificate_User_Name";
            public const string Certificate_Serial_Number = "Certificate_Serial_Number";
            public const string Certificate_EDIPI = "Certificate_EDIPI";
            public const string CertificateBytes = "CertificateBytes";
            public const string Last_Login_Date = "Last_Login_Date";
            public const string Last_Login_Location = "Last_Login_Location";
            public const string Subscriber_Date_1 = "Subscriber_Date_1";
            public const string Subscriber_Date_2 = "Subscriber_Date_2";
            public const string Subscriber_Date_3 = "Subscriber_Date_3";
            public const string Subscriber_Date_4 = "Subscriber_Date_4";
            /// <summary>
            /// Last entry, at index 48. SubCommandingOfficerResolved puts its two extra names after
            /// this one rather than before GUID.
            /// </summary>
            public const string Subscriber_Date_5 = "Subscriber_Date_5";
        }
    }
}
