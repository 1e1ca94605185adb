/*
 * Lists the GlobalSearchUser view name and its twenty column names as constants, shared by the
 * DTOBasic attributes in this namespace.
 */
namespace Unique.DTO.View.GlobalSearchUser
{
    public class SchemaDef
    {
        /// <summary>
        /// SchemaName hard-codes this same text instead of reading it, so renaming the view means
        /// editing both classes.
        /// </summary>
        public const string TableOrViewName = "GlobalSearchUser";

        public const string FdGUID = "GUID";
        public const string FdSolrCategory = "SolrCategory";
        /// <summary>
        /// This column and the two below have no underscores, so their names equal the DTOBasic
        /// property names; the underscored columns do not.
        /// </summary>
        public const string FdParentUserGUID = "ParentUserGUID";
        public const string FdSubscriberManagerGUID = "SubscriberManagerGUID";
        public const string FdResourceManagerGUID = "ResourceManagerGUID";
        public const string FdPrimarySearchFieldUserName = "PrimarySearchField_User_Name";
        public const string FdSecondarySearchFieldFirstName = "SecondarySearchField_First_Name";
        public const string FdSecondarySearchFieldLastName = "SecondarySearchField_Last_Name";
        public const string FdSecondarySearchFieldEmailAddress = "SecondarySearchField_Email_Address";
        public const string FdSecondarySearchFieldPhoneNumber = "SecondarySearchField_Phone_Number";
        public const string FdSecondarySearchFieldAltPhoneNumber = "SecondarySearchField_Alt_Phone_Number";
        public const string FdSecondarySearchFieldFaxPhoneNumber = "SecondarySearchField_Fax_Phone_Number";
        /// <summary>
        /// The DateSearchField prefix marks the one column bound to a DateTime? property; apart
        /// from the GUID columns, every other column maps to a string.
        /// </summary>
        public const string FdDateSearchFieldLastLoginDate = "DateSearchField_Last_Login_Date";
        public const string FdSecondarySearchFieldLastLoginLocation = "SecondarySearchField_Last_Login_Location";
        public const string FdSecondarySearchFieldOperatorNumber = "SecondarySearchField_Operator_Number";
        public const string FdSecondarySearchFieldUserJobTitle = "SecondarySearchField_User_Job_Title";
        public const string FdSecondarySearchFieldUCENotifications = "SecondarySearchField_UCE_Notifications";
        public const string FdSecondarySearchFieldParentUserName = "SecondarySearchField_Parent_User_Name";
        public const string FdSecondarySearchFieldTelephoneControlOfficerGroup = "SecondarySearchField_Telephone_Control_Officer_Group";
        public const string FdSecondarySearchFieldResourceManager = "SecondarySearchField_Resource_Manager";
        
    }
}
