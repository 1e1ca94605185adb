namespace Unique.DTO.View.SubCommandingOfficerResolved
{
    /// <summary>
    /// The schema definition of the table.
    /// </summary>
    public class SchemaDef
    {
        #region Constance declaration

        /// <summary>
        /// Table or View Name
        /// </summary>
        public const string TableOrViewName = "SubCommandingOfficerResolved";

        /// <summary>
        /// Table or View Field name GUID
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// Table or View Field name SiteGUID
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";

        /// <summary>
        /// Table or View Field name OrganizationGUID
        /// </summary>
        public const string FdOrganizationGUID = "OrganizationGUID";

        /// <summary>
        /// Table or View Field name Authorized
        /// </summary>
        public const string FdAuthorized = "Authorized";

        /// <summary>
        /// Table or View Field name Disabled
        /// </summary>
        public const string FdDisabled = "Disabled";

        /// <summary>
        /// Table or View Field name Last_Name
        /// </summary>
        public const string FdLastName = "Last_Name";

        /// <summary>
        /// Table or View Field name First_Name
        /// </summary>
        public const string FdFirstName = "First_Name";

        /// <summary>
        /// Table or View Field name Middle_Name
        /// </summary>
        public const string FdMiddleName = "Middle_Name";

        /// <summary>
        /// Table or View Field name Job_Description
        /// </summary>
        public const string FdJobDescription = "Job_Description";

        /// <summary>
        /// Table or View Field name Alt_Sub_Number
        /// </summary>
        public const string FdAltSubNumber = "Alt_Sub_Number";

        /// <summary>
        /// Table or View Field name Rank
        /// </summary>
        public const string FdRank = "Rank";

        /// <summary>
        /// Table or View Field name Branch
        /// </summary>
        public const string FdBranch = "Branch";

        /// <summary>
        /// Table or View Field name Grade
        /// </summary>
        public const string FdGrade = "Grade";

        /// <summary>
        /// Table or View Field name Rate
        /// </summary>
        public const string FdRate = "Rate";

        /// <summary>
        /// Table or View Field name Email_Address
        /// </summary>
        public const string FdEmailAddress = "Email_Address";

        /// <summary>
        /// Table or View Field name Subscriber_Id
        /// </summary>
        public const string FdSubscriberId = "Subscriber_Id";

        /// <summary>
        /// Table or View Field name Contact_Phone_Number
        /// </summary>
        public const string FdContactPhoneNumber = "Contact_Phone_Number";

        /// <summary>
        /// Table or View Field name ProfileGUID
        /// </summary>
        public const string FdProfileGUID = "ProfileGUID";

        /// <summary>
        /// Table or View Field name User_Name
        /// </summary>
        public const string FdUserName = "User_Name";

        /// <summary>
        /// Table or View Field name Publishing_Option
        /// </summary>
        public const string FdPublishingOption = "Publishing_Option";

        /// <summary>
        /// Table or View Field name Key_Word
        /// </summary>
        public const string FdKeyWord = "Key_Word";

        /// <summary>
        /// Table or View Field name DateAdded
        /// </summary>
        public const string FdDateAdded = "DateAdded";

        /// <summary>
        /// Table or View Field name AddedFrom
        /// </summary>
        public const string FdAddedFrom = "AddedFrom";

        /// <summary>
        /// Table or View Field name ActiveDirEntry
        /// </summary>
        public const string FdActiveDirEntry = "ActiveDirEntry";

        /// <summary>
        /// Table or View Field name CommandingOfficerGUID
        /// </summary>
        public const string FdCommandingOfficerGUID = "CommandingOfficerGUID";

        /// <summary>
        /// Table or View Field name Account_Type
        /// </summary>
        public const string FdAccountType = "Account_Type";

        /// <summary>
        /// Table or View Field name Password
        /// </summary>
        public const string FdPassword = "Password";

        /// <summary>
        /// Table or View Field name Password_Reset
        /// </summary>
        public const string FdPasswordReset = "Password_Reset";

        /// <summary>
        /// Table or View Field name Comments
        /// </summary>
        public const string FdComments = "Comments";

        /// <summary>
        /// Table or View Field name Subscriber_Misc_1
        /// </summary>
        public const string FdSubscriberMisc1 = "Subscriber_Misc_1";

        /// <summary>
        /// Table or View Field name Subscriber_Misc_2
        /// </summary>
        public const string FdSubscriberMisc2 = "Subscriber_Misc_2";

        /// <summary>
        /// Table or View Field name Subscriber_Misc_3
        /// </summary>
        public const string FdSubscriberMisc3 = "Subscriber_Misc_3";

        /// <summary>
        /// Table or View Field name Subscriber_Misc_4
        /// </summary>
        public const string FdSubscriberMisc4 = "Subscriber_Misc_4";

        /// <summary>
        /// Table or View Field name Subscriber_Misc_5
        /// </summary>
        public const string FdSubscriberMisc5 = "Subscriber_Misc_5";

        /// <summary>
        /// Table or View Field name Is_Portal_Administrator
        /// </summary>
        public const string FdIsPortalAdministrator = "Is_Portal_Administrator";

        /// <summary>
        /// Table or View Field name Portal_Request
        /// </summary>
        public const string FdPortalRequest = "Portal_Request";

        /// <summary>
        /// Table or View Field name Certificate_User_Name
        /// </summary>
        public const string FdCertificateUserName = "Certificate_User_Name";

        /// <summary>
        /// Table or View Field name Certificate_Serial_Number
        /// </summary>
        public const string FdCertificateSerialNumber = "Certificate_Serial_Number";

        /// <summary>
        /// Table or View Field name Certificate_EDIPI
        /// </summary>
        public const string FdCertificateEDIPI = "Certificate_EDIPI";

        /// <summary>
        /// Table or View Field name CertificateBytes
        /// </summary>
        public const string FdCertificateBytes = "CertificateBytes";

        /// <summary>
        /// Table or View Field name Last_Login_Date
        /// </summary>
        public const string FdLastLoginDate = "Last_Login_Date";

        /// <summary>
        /// Table or View Field name Last_Login_Location
        /// </summary>
        public const string FdLastLoginLocation = "Last_Login_Location";

        /// <summary>
        /// Table or View Field name Subscriber_Date_1
        /// </summary>
        public const string FdSubscriberDate1 = "Subscriber_Date_1";

        /// <summary>
        /// Table or View Field name Subscriber_Date_2
        /// </summary>
        public const string FdSubscriberDate2 = "Subscriber_Date_2";

        /// <summary>
        /// Table or View Field name Subscriber_Date_3
        /// </summary>
        public const string FdSubscriberDate3 = "Subscriber_Date_3";

        /// <summary>
        /// Table or View Field name Subscriber_Date_4
        /// </summary>
        public const string FdSubscriberDate4 = "Subscriber_Date_4";

        /// <summary>
        /// Table or View Field name Subscriber_Date_5
        /// </summary>
        public const string FdSubscriberDate5 = "Subscriber_Date_5";

        /// <summary>
        /// Table or View Field name TCOGuidResolved
        /// </summary>
        public const string FdTCOGuidResolved = "TCOGuidResolved";

        /// <summary>
        /// Table or View Field name CommandingOfficerGuidResolved
        /// </summary>
        public const string FdCommandingOfficerGuidResolved = "CommandingOfficerGuidResolved";

        #endregion Constance declaration
    }
}
