/*
 * Supplies the GlobalSearchUser view name and each column name as strings, with an option to
 * prefix a column with the view name and a dot. The class holds no state, so any instance returns
 * the same values. Every method returns its own literal rather than reading SchemaDef, so both
 * classes must be edited together when a column changes.
 */
namespace Unique.DTO.View.GlobalSearchUser
{
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text every Fn method uses as its prefix, though those methods repeat
        /// the literal instead of calling this one.
        /// </summary>
        public string TableOrViewName()
        {
            return "GlobalSearchUser";
        }

		
        /// <summary>
        /// Example: FnGUID() gives "GUID"; FnGUID(true) gives "GlobalSearchUser.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
			// Qualifying is plain concatenation, so callers embedding the result in SQL get it
			// exactly as written, unquoted.
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSolrCategory(bool includeTableName = false)
        {
            string fieldName = "SolrCategory";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        /// <summary>
        /// Returns "ParentUserGUID", which equals the DTOBasic property name because this column
        /// has no underscores.
        /// </summary>
        public string FnParentUserGUID(bool includeTableName = false)
        {
            string fieldName = "ParentUserGUID";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSubscriberManagerGUID(bool includeTableName = false)
        {
            string fieldName = "SubscriberManagerGUID";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnResourceManagerGUID(bool includeTableName = false)
        {
            string fieldName = "ResourceManagerGUID";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        /// <summary>
        /// FnPrimarySearchFieldUserName(true) yields
        /// "GlobalSearchUser.PrimarySearchField_User_Name"; the underscores stay, unlike in the
        /// method and property names.
        /// </summary>
        public string FnPrimarySearchFieldUserName(bool includeTableName = false)
        {
            string fieldName = "PrimarySearchField_User_Name";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldFirstName(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_First_Name";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldLastName(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Last_Name";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldEmailAddress(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Email_Address";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldPhoneNumber(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Phone_Number";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldAltPhoneNumber(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Alt_Phone_Number";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldFaxPhoneNumber(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Fax_Phone_Number";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        /// <summary>
        /// Names the only column whose DTOBasic property is a nullable DateTime; the other methods
        /// name string or Guid columns.
        /// </summary>
        public string FnDateSearchFieldLastLoginDate(bool includeTableName = false)
        {
            string fieldName = "DateSearchField_Last_Login_Date";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldLastLoginLocation(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Last_Login_Location";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldOperatorNumber(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Operator_Number";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldUserJobTitle(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_User_Job_Title";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        /// <summary>
        /// Returns the underscored form "SecondarySearchField_UCE_Notifications"; the DTOBasic
        /// property name SecondarySearchFieldUCENotifications is different text and is not the
        /// column name.
        /// </summary>
        public string FnSecondarySearchFieldUCENotifications(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_UCE_Notifications";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldParentUserName(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Parent_User_Name";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        public string FnSecondarySearchFieldTelephoneControlOfficerGroup(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Telephone_Control_Officer_Group";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
        /// <summary>
        /// Last of twenty column methods, one per SchemaDef constant; a new column needs a method
        /// here as well.
        /// </summary>
        public string FnSecondarySearchFieldResourceManager(bool includeTableName = false)
        {
            string fieldName = "SecondarySearchField_Resource_Manager";
			if(includeTableName){ fieldName = "GlobalSearchUser." + fieldName; }
			return fieldName;
        }
    }
}
