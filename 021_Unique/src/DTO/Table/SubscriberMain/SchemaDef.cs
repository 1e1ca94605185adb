using Unique.DTO;
using Unique.DTO.Table;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SubscriberMain
{
    /// <summary>
    /// Table SubscriberMain
    /// </summary>
    public class SchemaDef
    {
        #region Physical Names
        /// <summary> Table Name</summary>
        public const string TableOrViewName = "SubscriberMain";

        /// <summary> Field GUID</summary>
        public const string FdGUID = "GUID";

        /// <summary> Field SiteGUID</summary>
        public const string FdSiteGUID = "SiteGUID";

        /// <summary> Field OrganizationGUID</summary>
        public const string FdOrganizationGUID = "OrganizationGUID";

        /// <summary> Field Authorized</summary>
        public const string FdAuthorized = "Authorized";

        /// <summary> Field Disabled</summary>
        public const string FdDisabled = "Disabled";

        /// <summary> Field Last Name</summary>
        public const string FdLastName = "Last_Name";

        /// <summary> Field First Name</summary>
        public const string FdFirstName = "First_Name";

        /// <summary> Field Middle Name</summary>
        public const string FdMiddleName = "Middle_Name";

        /// <summary> Field Job Description</summary>
        public const string FdJobDescription = "Job_Description";

        /// <summary> Field Alt Sub Number</summary>
        public const string FdAltSubNumber = "Alt_Sub_Number";

        /// <summary> Field Rank</summary>
        public const string FdRank = "Rank";

        /// <summary> Field Branch</summary>
        public const string FdBranch = "Branch";

        /// <summary> Field Grade</summary>
        public const string FdGrade = "Grade";

        /// <summary> Field Rate</summary>
        public const string FdRate = "Rate";

        /// <summary> Field Email Address</summary>
        public const string FdEmailAddress = "Email_Address";

        /// <summary> Field Subscriber Id</summary>
        public const string FdSubscriberId = "Subscriber_Id";

        /// <summary> Field Contact Phone Number</summary>
        public const string FdContactPhoneNumber = "Contact_Phone_Number";

        /// <summary> Field ProfileGUID</summary>
        public const string FdProfileGUID = "ProfileGUID";

        /// <summary> Field User Name</summary>
        public const string FdUserName = "User_Name";

        /// <summary> Field Publishing Option</summary>
        public const string FdPublishingOption = "Publishing_Option";

        /// <summary> Field Key Word</summary>
        public const string FdKeyWord = "Key_Word";

        /// <summary> Field DateAdded</summary>
        public const string FdDateAdded = "DateAdded";

        /// <summary> Field AddedFrom</summary>
        public const string FdAddedFrom = "AddedFrom";

        /// <summary> Field ActiveDirEntry</summary>
        public const string FdActiveDirEntry = "ActiveDirEntry";

        /// <summary> Field CommandingOfficerGUID</summary>
        public const string FdCommandingOfficerGUID = "CommandingOfficerGUID";

        /// <summary> Field Account Type</summary>
        public const string FdAccountType = "Account_Type";

        /// <summary> Field Password</summary>
        public const string FdPassword = "Password";

        /// <summary> Field Password Reset</summary>
        public const string FdPasswordReset = "Password_Reset";

        /// <summary> Field Comments</summary>
        public const string FdComments = "Comments";

        /// <summary> Field Subscriber Misc 1</summary>
        public const string FdSubscriberMisc1 = "Subscriber_Misc_1";

        /// <summary> Field Subscriber Misc 2</summary>
        public const string FdSubscriberMisc2 = "Subscriber_Misc_2";

        /// <summary> Field Subscriber Misc 3</summary>
        public const string FdSubscriberMisc3 = "Subscriber_Misc_3";

        /// <summary> Field Subscriber Misc 4</summary>
        public const string FdSubscriberMisc4 = "Subscriber_Misc_4";

        /// <summary> Field Subscriber Misc 5</summary>
        public const string FdSubscriberMisc5 = "Subscriber_Misc_5";

        /// <summary> Field Is Portal Administrator</summary>
        public const string FdIsPortalAdministrator = "Is_Portal_Administrator";

        /// <summary> Field Portal Request</summary>
        public const string FdPortalRequest = "Portal_Request";

        /// <summary> Field Certificate User Name</summary>
        public const string FdCertificateUserName = "Certificate_User_Name";

        /// <summary> Field Certificate Serial Number</summary>
        public const string FdCertificateSerialNumber = "Certificate_Serial_Number";

        /// <summary> Field Certificate EDIPI</summary>
        public const string FdCertificateEDIPI = "Certificate_EDIPI";

        /// <summary> Field CertificateBytes</summary>
        public const string FdCertificateBytes = "CertificateBytes";

        /// <summary> Field Last Login Date</summary>
        public const string FdLastLoginDate = "Last_Login_Date";

        /// <summary> Field Last Login Location</summary>
        public const string FdLastLoginLocation = "Last_Login_Location";

        /// <summary> Field Subscriber Date 1</summary>
        public const string FdSubscriberDate1 = "Subscriber_Date_1";

        /// <summary> Field Subscriber Date 2</summary>
        public const string FdSubscriberDate2 = "Subscriber_Date_2";

        /// <summary> Field Subscriber Date 3</summary>
        public const string FdSubscriberDate3 = "Subscriber_Date_3";

        /// <summary> Field Subscriber Date 4</summary>
        public const string FdSubscriberDate4 = "Subscriber_Date_4";

        /// <summary> Field Subscriber Date 5</summary>
        public const string FdSubscriberDate5 = "Subscriber_Date_5";
        #endregion Physical Names

    }
}
