/*
 * Gives the SubscriberBillingAccountView table name and its forty-six column names as string
 * constants, in an ordered Fields array and a nested Field class that list the same names in the
 * same order. Most names also appear in SubscriberMain, but the order differs and the set is not
 * the same. Site, Organization, Organization_Path, BillingAccountGUID and Customer_Code are added.
 * Subscriber_Id, ActiveDirEntry, Portal_Request, CertificateBytes, Last_Login_Date and
 * Last_Login_Location are absent. Code that maps rows by position therefore cannot reuse
 * SubscriberMain's indexes.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SubscriberBillingAccountView
    {
        /// <summary>
        /// A const, so callers hold their own compiled copy and must be rebuilt if it changes.
        /// </summary>
        public const string TableName = "SubscriberBillingAccountView";

        /// <summary>
        /// Forty-six names. For example, Last_Name is at index 8 here but at 5 in
        /// SubscriberMain.Fields, because Site, Organization and Organization_Path come earlier.
        /// The readonly modifier protects only the reference, so the elements of this shared array
        /// can still be assigned.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID",
            "Site",
            "SiteGUID",
            "OrganizationGUID",
            "Organization",
            "Organization_Path",
            "Authorized",
            "Disabled",
            "Last_Name",
            "First_Name",
            "Middle_Name",
            "User_Name",
            "Alt_Sub_Number",
            "Rank",
            "Branch",
            "Grade",
            "Rate",
            "CommandingOfficerGUID",
            "ProfileGUID",
            "Publishing_Option",
            "Job_Description",
            "Email_Address",
            "Contact_Phone_Number",
            "Key_Word",
            "BillingAccountGUID",
            "AddedFrom",
            "DateAdded",
            "Password",
            "Password_Reset",
            "Account_Type",
            "Comments",
            "Subscriber_Misc_1",
            "Subscriber_Misc_2",
            "Subscriber_Misc_3",
            "Subscriber_Misc_4",
            "Subscriber_Misc_5",
            "Is_Portal_Administrator",
            "Certificate_User_Name",
            "Certificate_Serial_Number",
            "Certificate_EDIPI",
            "Customer_Code",
            "Subscriber_Date_1",
            "Subscriber_Date_2",
            "Subscriber_Date_3",
            "Subscriber_Date_4",
            "Subscriber_Date_5",
        };

        /// <summary>
        /// Each value equals its identifier, so a constant here and the one with the same name in
        /// SubscriberMain.Field are equal strings even though their indexes differ.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// Site and SiteGUID are distinct names, as are Organization and OrganizationGUID.
            /// </summary>
            public const string Site = "Site";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Organization = "Organization";
            public const string Organization_Path = "Organization_Path";
            public const string Authorized = "Authorized";
            public const string Disabled = "Disabled";
            public const string Last_Name = "Last_Name";
            public const string First_Name = "First_Name";
            public const string Middle_Name = "Middle_Name";
            public const string User_Name = "User_Name";
            public const string Alt_Sub_Number = "Alt_Sub_Number";
            public const string Rank = "Rank";
            public const string Branch = "Branch";
            public const string Grade = "Grade";
            public const string Rate = "Rate";
            public const string CommandingOfficerGUID = "CommandingOfficerGUID";
            public const string ProfileGUID = "ProfileGUID";
            public const string Publishing_Option = "Publishing_Option";
            public const string Job_Description = "Job_Description";
            public const string Email_Address = "Email_Address";
            public const string Contact_Phone_Number = "Contact_Phone_Number";
            public const string Key_Word = "Key_Word";
            /// <summary>
            /// BillingAccountGUID, at index 24 of Fields, has no counterpart in SubscriberMain.
            /// </summary>
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string AddedFrom = "AddedFrom";
            public const string DateAdded = "DateAdded";
            public const string Password = "Password";
            public const string Password_Reset = "Password_Reset";
            public const string Account_Type = "Account_Type";
            public const string Comments = "Comments";
            public const string Subscriber_Misc_1 = "Subscriber_Misc_1";
            public const string Subscriber_Misc_2 = "Subscriber_Misc_2";
            public const string Subscriber_Misc_3 = "Subscriber_Misc_3";
            public const string Subscriber_Misc_4 = "Subscriber_Misc_4";
            public const string Subscriber_Misc_5 = "Subscriber_Misc_5";
            public const string Is_Portal_Administrator = "Is_Portal_Administrator";
            public const string Certificate_User_Name = "Certificate_User_Name";
            public const string Certificate_Serial_Number = "Certificate_Serial_Number";
            public const string Certificate_EDIPI = "Certificate_EDIPI";
            /// <summary>
            /// Customer_Code sits between Certificate_EDIPI and the five Subscriber_Date_ names, at
            /// index 40 of Fields.
            /// </summary>
            public const string Customer_Code = "Customer_Code";
            public const string Subscriber_Date_1 = "Subscriber_Date_1";
            public const string Subscriber_Date_2 = "Subscriber_Date_2";
            public const string Subscriber_Date_3 = "Subscriber_Date_3";
            public const string Subscriber_Date_4 = "Subscriber_Date_4";
            public const string Subscriber_Date_5 = "Subscriber_Date_5";
        }
    }
}
