/*
 * Holds the GlobalSearchSubscriber view name and each of its column names as compile-time
 * constants. Each constant is the Fd prefix plus the DTOBasic property name, and its value is the
 * column string from that property's attributes. Because they are const, code that uses them gets
 * the value compiled in, so a changed value reaches other assemblies only after they are rebuilt.
 */
namespace Unique.DTO.View.GlobalSearchSubscriber
{
    public class SchemaDef
    {
        /// <summary>
        /// Matches the TableOrView and TableName attribute strings on DTOBasic.
        /// </summary>
        public const string TableOrViewName = "GlobalSearchSubscriber";

        public const string FdGUID = "GUID";

        public const string FdSolrCategory = "SolrCategory";

        public const string FdSiteGUID = "SiteGUID";

        public const string FdOrganizationGUID = "OrganizationGUID";

        public const string FdCommandingOfficerGUID = "CommandingOfficerGUID";

        /// <summary>
        /// Keeps the mixed-case "TCOGuid" spelling of the column, unlike FdGUID, FdSiteGUID and the
        /// other GUID columns.
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";

        /// <summary>
        /// The constant name drops the underscores that the column string keeps; the same rule
        /// holds for every SecondarySearchField and DateSearchField constant below.
        /// </summary>
        public const string FdPrimarySearchFieldSubscriberName = "PrimarySearchField_Subscriber_Name";

        public const string FdSecondarySearchFieldPublishingOption = "SecondarySearchField_Publishing_Option";

        public const string FdSecondarySearchFieldLastName = "SecondarySearchField_Last_Name";

        public const string FdSecondarySearchFieldFirstName = "SecondarySearchField_First_Name";

        public const string FdSecondarySearchFieldMiddleName = "SecondarySearchField_Middle_Name";

        public const string FdSecondarySearchFieldJobDescription = "SecondarySearchField_Job_Description";

        public const string FdSecondarySearchFieldAltSubNumber = "SecondarySearchField_Alt_Sub_Number";

        public const string FdSecondarySearchFieldRank = "SecondarySearchField_Rank";

        public const string FdSecondarySearchFieldBranch = "SecondarySearchField_Branch";

        public const string FdSecondarySearchFieldGrade = "SecondarySearchField_Grade";

        public const string FdSecondarySearchFieldRate = "SecondarySearchField_Rate";

        public const string FdSecondarySearchFieldEmailAddress = "SecondarySearchField_Email_Address";

        public const string FdSecondarySearchFieldUserName = "SecondarySearchField_User_Name";

        public const string FdSecondarySearchFieldContactPhoneNumber = "SecondarySearchField_Contact_Phone_Number";

        public const string FdSecondarySearchFieldKeyWord = "SecondarySearchField_Key_Word";

        /// <summary>
        /// The only column here with the DateSearchField prefix; it pairs with a DateTime property.
        /// </summary>
        public const string FdDateSearchFieldDateAdded = "DateSearchField_DateAdded";

        /// <summary>
        /// Pairs with a byte property, so values compared against this column fit 0 to 255.
        /// </summary>
        public const string FdSecondarySearchFieldAccountType = "SecondarySearchField_Account_Type";

        public const string FdSecondarySearchFieldComments = "SecondarySearchField_Comments";

        /// <summary>
        /// The five Misc constants are numbered 1 to 5 with the digit kept at the end of both the
        /// name and the value.
        /// </summary>
        public const string FdSecondarySearchFieldSubscriberMisc1 = "SecondarySearchField_Subscriber_Misc_1";

        public const string FdSecondarySearchFieldSubscriberMisc2 = "SecondarySearchField_Subscriber_Misc_2";

        public const string FdSecondarySearchFieldSubscriberMisc3 = "SecondarySearchField_Subscriber_Misc_3";

        public const string FdSecondarySearchFieldSubscriberMisc4 = "SecondarySearchField_Subscriber_Misc_4";

        public const string FdSecondarySearchFieldSubscriberMisc5 = "SecondarySearchField_Subscriber_Misc_5";

        public const string FdSecondarySearchFieldSite = "SecondarySearchField_Site";

        public const string FdSecondarySearchFieldOrganizationName = "SecondarySearchField_Organization_Name";

        public const string FdSecondarySearchFieldProfileName = "SecondarySearchField_Profile_Name";

        public const string FdSecondarySearchFieldTelephoneControlOfficerGroup = "SecondarySearchField_Telephone_Control_Officer_Group";

        public const string FdSecondarySearchFieldCommandingOfficer = "SecondarySearchField_Commanding_Officer";

        /// <summary>
        /// Unlike its neighbours, the value joins SubscriberNotes without an underscore, so it must
        /// not be rebuilt by inserting underscores between words.
        /// </summary>
        public const string FdSecondarySearchFieldSubscriberNotes = "SecondarySearchField_SubscriberNotes";

        public const string FdSecondarySearchFieldCertificateUserName = "SecondarySearchField_Certificate_User_Name";

        public const string FdSecondarySearchFieldCertificateSerialNumber = "SecondarySearchField_Certificate_Serial_Number";

        /// <summary>
        /// Keeps EDIPI in capitals in both the constant name and the column string.
        /// </summary>
        public const string FdSecondarySearchFieldCertificateEDIPI = "SecondarySearchField_Certificate_EDIPI";

    }
}
