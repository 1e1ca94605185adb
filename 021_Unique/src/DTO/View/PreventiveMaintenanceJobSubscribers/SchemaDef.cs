namespace Unique.DTO.View.PreventiveMaintenanceJobSubscribers {
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;

    /// <summary>
    /// 資料表結構
    /// </summary>
    public class SchemaDef {
        /// <summary>
        /// 資料表或檢視表名稱
        /// </summary>
        public const string TableOrViewName = "PreventiveMaintenanceJobSubscribers";

            /// <summary>
        /// GUID
        /// </summary>
        public const string FdGUID = "GUID";

            /// <summary>
        /// PM Job GUID
        /// </summary>
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";

            /// <summary>
        /// Site
        /// </summary>
        public const string FdSite = "Site";

            /// <summary>
        /// Organization Name
        /// </summary>
        public const string FdOrganizationName = "Organization_Name";

            /// <summary>
        /// Profile Name
        /// </summary>
        public const string FdProfileName = "Profile_Name";

            /// <summary>
        /// Commanding Officer
        /// </summary>
        public const string FdCommandingOfficer = "Commanding_Officer";

            /// <summary>
        /// Account Type
        /// </summary>
        public const string FdAccountType = "Account_Type";

            /// <summary>
        /// ActiveDirEntry
        /// </summary>
        public const string FdActiveDirEntry = "ActiveDirEntry";

            /// <summary>
        /// AddedFrom
        /// </summary>
        public const string FdAddedFrom = "AddedFrom";

            /// <summary>
        /// Alt Sub Number
        /// </summary>
        public const string FdAltSubNumber = "Alt_Sub_Number";

            /// <summary>
        /// Authorized
        /// </summary>
        public const string FdAuthorized = "Authorized";

            /// <summary>
        /// Branch
        /// </summary>
        public const string FdBranch = "Branch";

            /// <summary>
        /// CertificateBytes
        /// </summary>
        public const string FdCertificateBytes = "CertificateBytes";

            /// <summary>
        /// Certificate EDIPI
        /// </summary>
        public const string FdCertificateEDIPI = "Certificate_EDIPI";

            /// <summary>
        /// Certificate Serial Number
        /// </summary>
        public const string FdCertificateSerialNumber = "Certificate_Serial_Number";

            /// <summary>
        /// Certificate User Name
        /// </summary>
        public const string FdCertificateUserName = "Certificate_User_Name";

            /// <summary>
        /// Comments
        /// </summary>
        public const string FdComments = "Comments";

            /// <summary>
        /// Contact Phone Number
        /// </summary>
        public const string FdContactPhoneNumber = "Contact_Phone_Number";

            /// <summary>
        /// Date Added
        /// </summary>
        public const string FdDateAdded = "DateAdded";

            /// <summary>
        /// Disabled
        /// </summary>
        public const string FdDisabled = "Disabled";

            /// <summary>
        /// Email Address
        /// </summary>
        public const string FdEmailAddress = "Email_Address";

            /// <summary>
        /// First Name
        /// </summary>
        public const string FdFirstName = "First_Name";

            /// <summary>
        /// Middle Name
        /// </summary>
        public const string FdMiddleName = "Middle_Name";

            /// <summary>
        /// Last Name
        /// </summary>
        public const string FdLastName = "Last_Name";

            /// <summary>
        /// Grade
        /// </summary>
        public const string FdGrade = "Grade";

            /// <summary>
        /// Is Portal Administrator
        /// </summary>
        public const string FdIsPortalAdministrator = "Is_Portal_Administrator";

            /// <summary>
        /// Job Description
        /// </summary>
        public const string FdJobDescription = "Job_Description";

            /// <summary>
        /// Last Login Date
        /// </summary>
        public const string FdLastLoginDate = "Last_Login_Date";

            /// <summary>
        /// Last Login Location
        /// </summary>
        public const string FdLastLoginLocation = "Last_Login_Location";

            /// <summary>
        /// Password Reset
        /// </summary>
        public const string FdPasswordReset = "Password_Reset";

            /// <summary>
        /// Portal Request
        /// </summary>
        public const string FdPortalRequest = "Portal_Request";

            /// <summary>
        /// Publishing Option
        /// </summary>
        public const string FdPublishingOption = "Publishing_Option";

            /// <summary>
        /// Rank
        /// </summary>
        public const string FdRank = "Rank";

            /// <summary>
        /// Rate
        /// </summary>
        public const string FdRate = "Rate";

            /// <summary>
        /// Subscriber Misc 1
        /// </summary>
        public const string FdSubscriberMisc1 = "Subscriber_Misc_1";

            /// <summary>
        /// Subscriber Misc 2
        /// </summary>
        public const string FdSubscriberMisc2 = "Subscriber_Misc_2";

            /// <summary>
        /// Subscriber Misc 3
        /// </summary>
        public const string FdSubscriberMisc3 = "Subscriber_Misc_3";

            /// <summary>
        /// Subscriber Misc 4
        /// </summary>
        public const string FdSubscriberMisc4 = "Subscriber_Misc_4";

            /// <summary>
        /// Subscriber Misc 5
        /// </summary>
        public const string FdSubscriberMisc5 = "Subscriber_Misc_5";

            /// <summary>
        /// User Name
        /// </summary>
        public const string FdUserName = "User_Name";


    }
}
