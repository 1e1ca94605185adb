/*
 * Holds the table name and 40 column names for PreventiveMaintenanceJobSubscriber, as the ordered
 * Fields array and as one const per column in the nested Field class, in the same order. GUID,
 * PreventiveMaintenanceJobGUID, Site, Organization_Name, Profile_Name, Commanding_Officer and
 * Account_Type lead. The rest are account, contact, certificate and login columns, ending with
 * five numbered misc columns and User_Name. Nothing checks that the two lists agree, so every
 * column change must be made in both.
 */
namespace Unique.Lib.Model.Constant {
    public static class PreventiveMaintenanceJobSubscriber {
        /// <summary>
        /// The table name is plural, PreventiveMaintenanceJobSubscribers, though the class name is
        /// singular.
        /// </summary>
        public const string TableName = "PreventiveMaintenanceJobSubscribers";

        public static readonly string[] Fields = {
            "GUID", "PreventiveMaintenanceJobGUID", "Site", "Organization_Name", "Profile_Name", "Commanding_Officer", "Account_Type", "ActiveDirEntry", "AddedFrom", "Alt_Sub_Number", "Authorized", "Branch", "CertificateBytes", "Certificate_EDIPI", "Certificate_Serial_Number", "Certificate_User_Name", "Comments", "Contact_Phone_Number", "DateAdded", "Disabled", "Email_Address", "First_Name", "Middle_Name", "Last_Name", "Grade", "Is_Portal_Administrator", "Job_Description", "Last_Login_Date", "Last_Login_Location", "Password_Reset", "Portal_Request", "Publishing_Option", "Rank", "Rate", "Subscriber_Misc_1", "Subscriber_Misc_2", "Subscriber_Misc_3", "Subscriber_Misc_4", "Subscriber_Misc_5", "User_Name"
        };

        public static class Field {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Site = "Site";
            public const string Organization_Name = "Organization_Name";
            public const string Profile_Name = "Profile_Name";
            public const string Commanding_Officer = "Commanding_Officer";
            public const string Account_Type = "Account_Type";
            /// <summary>
            /// Names mix styles: ActiveDirEntry, AddedFrom and DateAdded have no underscores, while
            /// Alt_Sub_Number and Last_Login_Date do. Each must be used exactly as spelled.
            /// </summary>
            public const string ActiveDirEntry = "ActiveDirEntry";
            public const string AddedFrom = "AddedFrom";
            public const string Alt_Sub_Number = "Alt_Sub_Number";
            public const string Authorized = "Authorized";
            public const string Branch = "Branch";
            /// <summary>
            /// CertificateBytes sits with the three Certificate_ columns but lacks their
            /// underscore.
            /// </summary>
            public const string CertificateBytes = "CertificateBytes";
            public const string Certificate_EDIPI = "Certificate_EDIPI";
            public const string Certificate_Serial_Number = "Certificate_Serial_Number";
            public const string Certificate_User_Name = "Certificate_User_Name";
            public const string Comments = "Comments";
            public const string Contact_Phone_Number = "Contact_Phone_Number";
            public const string DateAdded = "DateAdded";
            public const string Disabled = "Disabled";
            public const string Email_Address = "Email_Address";
            public const string First_Name = "First_Name";
            public const string Middle_Name = "Middle_Name";
            /// <summary>
            /// First_Name, Middle_Name and Last_Name run in that order, so the list is not
            /// alphabetical after Account_Type.
            /// </summary>
            public const string Last_Name = "Last_Name";
            public const string Grade = "Grade";
            public const string Is_Portal_Administrator = "Is_Portal_Administrator";
            public const string Job_Description = "Job_Description";
            public const string Last_Login_Date = "Last_Login_Date";
            public const string Last_Login_Location = "Last_Login_Location";
            public const string Password_Reset = "Password_Reset";
            public const string Portal_Request = "Portal_Request";
            public const string Publishing_Option = "Publishing_Option";
            public const string Rank = "Rank";
            public const string Rate = "Rate";
            /// <summary>
            /// The five Subscriber_Misc columns come just before User_Name, which is the last of
            /// the 40 entries.
            /// </summary>
            public const string Subscriber_Misc_1 = "Subscriber_Misc_1";
            public const string Subscriber_Misc_2 = "Subscriber_Misc_2";
            public const string Subscriber_Misc_3 = "Subscriber_Misc_3";
            public const string Subscriber_Misc_4 = "Subscriber_Misc_4";
            public const string Subscriber_Misc_5 = "Subscriber_Misc_5";
            public const string User_Name = "User_Name";
        }
    }
}
