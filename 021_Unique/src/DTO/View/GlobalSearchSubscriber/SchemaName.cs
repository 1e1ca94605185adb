/*
 * Returns the GlobalSearchSubscriber view name and column names from instance methods, one per
 * DTOBasic property. Each Fn method starts from the bare column string and, when includeTableName
 * is true, swaps in the view name, a dot and that column, for references that must be qualified
 * when another table in the query has a column of the same name. The class keeps no state, so any
 * instance gives the same answers and one can be shared. The strings duplicate those in SchemaDef
 * and in the DTOBasic attributes and must be kept in step with them.
 */
namespace Unique.DTO.View.GlobalSearchSubscriber
{
    public class SchemaName
    {

        /// <summary>
        /// Gives the same string as SchemaDef.TableOrViewName, but as a method call.
        /// </summary>
        public string TableOrViewName()
		{
            return "GlobalSearchSubscriber";
        }

        /// <summary>
        /// Default call FnGUID() gives "GUID"; FnGUID(true) gives "GlobalSearchSubscriber.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
			string columnName = "GUID";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.GUID";}
			return columnName;
		}



		public string FnSolrCategory(bool includeTableName = false)
        {
			string columnName = "SolrCategory";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SolrCategory";}
			return columnName;
		}



		public string FnSiteGUID(bool includeTableName = false)
        {
			string columnName = "SiteGUID";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SiteGUID";}
			return columnName;
		}



		/// <summary>
		/// Pairs with a nullable Guid property; an SQL equality test on this column skips rows
		/// where it is NULL.
		/// </summary>
		public string FnOrganizationGUID(bool includeTableName = false)
        {
			string columnName = "OrganizationGUID";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.OrganizationGUID";}
			return columnName;
		}



		/// <summary>
		/// Pairs with a nullable Guid, so the same NULL rule as OrganizationGUID holds for filters
		/// on it.
		/// </summary>
		public string FnCommandingOfficerGUID(bool includeTableName = false)
        {
			string columnName = "CommandingOfficerGUID";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.CommandingOfficerGUID";}
			return columnName;
		}



		/// <summary>
		/// Returns the mixed-case "TCOGuid" spelling, qualified or not, to match the column
		/// exactly.
		/// </summary>
		public string FnTCOGuid(bool includeTableName = false)
        {
			string columnName = "TCOGuid";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.TCOGuid";}
			return columnName;
		}



		/// <summary>
		/// Qualified call gives "GlobalSearchSubscriber.PrimarySearchField_Subscriber_Name"; the
		/// underscores stay even though the method name drops them.
		/// </summary>
		public string FnPrimarySearchFieldSubscriberName(bool includeTableName = false)
        {
			string columnName = "PrimarySearchField_Subscriber_Name";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.PrimarySearchField_Subscriber_Name";}
			return columnName;
		}



		public string FnSecondarySearchFieldPublishingOption(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Publishing_Option";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Publishing_Option";}
			return columnName;
		}



		public string FnSecondarySearchFieldLastName(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Last_Name";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Last_Name";}
			return columnName;
		}



		public string FnSecondarySearchFieldFirstName(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_First_Name";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_First_Name";}
			return columnName;
		}



		public string FnSecondarySearchFieldMiddleName(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Middle_Name";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Middle_Name";}
			return columnName;
		}



		public string FnSecondarySearchFieldJobDescription(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Job_Description";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Job_Description";}
			return columnName;
		}



		/// <summary>
		/// The column string spells "Alt_Sub_Number" in full with underscores, even though the
		/// method name runs the words together.
		/// </summary>
		public string FnSecondarySearchFieldAltSubNumber(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Alt_Sub_Number";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Alt_Sub_Number";}
			return columnName;
		}



		public string FnSecondarySearchFieldRank(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Rank";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Rank";}
			return columnName;
		}



		public string FnSecondarySearchFieldBranch(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Branch";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Branch";}
			return columnName;
		}



		public string FnSecondarySearchFieldGrade(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Grade";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Grade";}
			return columnName;
		}



		public string FnSecondarySearchFieldRate(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Rate";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Rate";}
			return columnName;
		}



		public string FnSecondarySearchFieldEmailAddress(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Email_Address";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Email_Address";}
			return columnName;
		}



		public string FnSecondarySearchFieldUserName(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_User_Name";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_User_Name";}
			return columnName;
		}



		public string FnSecondarySearchFieldContactPhoneNumber(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Contact_Phone_Number";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Contact_Phone_Number";}
			return columnName;
		}



		public string FnSecondarySearchFieldKeyWord(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Key_Word";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Key_Word";}
			return columnName;
		}



		/// <summary>
		/// Pairs with a DateTime property; its column is the only one here with the DateSearchField
		/// prefix.
		/// </summary>
		public string FnDateSearchFieldDateAdded(bool includeTableName = false)
        {
			string columnName = "DateSearchField_DateAdded";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.DateSearchField_DateAdded";}
			return columnName;
		}



		/// <summary>
		/// Pairs with a byte property, the only non-string among the secondary search columns.
		/// </summary>
		public string FnSecondarySearchFieldAccountType(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Account_Type";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Account_Type";}
			return columnName;
		}



		public string FnSecondarySearchFieldComments(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Comments";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Comments";}
			return columnName;
		}



		/// <summary>
		/// Misc1 to Misc5 differ only in the trailing digit, which appears in the method name, the
		/// bare column and the qualified form.
		/// </summary>
		public string FnSecondarySearchFieldSubscriberMisc1(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Subscriber_Misc_1";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Subscriber_Misc_1";}
			return columnName;
		}



		public string FnSecondarySearchFieldSubscriberMisc2(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Subscriber_Misc_2";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Subscriber_Misc_2";}
			return columnName;
		}



		public string FnSecondarySearchFieldSubscriberMisc3(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Subscriber_Misc_3";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Subscriber_Misc_3";}
			return columnName;
		}



		public string FnSecondarySearchFieldSubscriberMisc4(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Subscriber_Misc_4";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Subscriber_Misc_4";}
			return columnName;
		}



		public string FnSecondarySearchFieldSubscriberMisc5(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Subscriber_Misc_5";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Subscriber_Misc_5";}
			return columnName;
		}



		/// <summary>
		/// Returns a text column that differs from FnSiteGUID's key column in both name and type.
		/// </summary>
		public string FnSecondarySearchFieldSite(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Site";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Site";}
			return columnName;
		}



		public string FnSecondarySearchFieldOrganizationName(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Organization_Name";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Organization_Name";}
			return columnName;
		}



		public string FnSecondarySearchFieldProfileName(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Profile_Name";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Profile_Name";}
			return columnName;
		}



		public string FnSecondarySearchFieldTelephoneControlOfficerGroup(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Telephone_Control_Officer_Group";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Telephone_Control_Officer_Group";}
			return columnName;
		}



		public string FnSecondarySearchFieldCommandingOfficer(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Commanding_Officer";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Commanding_Officer";}
			return columnName;
		}



		/// <summary>
		/// Returns "SecondarySearchField_SubscriberNotes" with no underscore between Subscriber and
		/// Notes, matching the DTOBasic attribute exactly.
		/// </summary>
		public string FnSecondarySearchFieldSubscriberNotes(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_SubscriberNotes";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_SubscriberNotes";}
			return columnName;
		}



		public string FnSecondarySearchFieldCertificateUserName(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Certificate_User_Name";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Certificate_User_Name";}
			return columnName;
		}



		public string FnSecondarySearchFieldCertificateSerialNumber(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Certificate_Serial_Number";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Certificate_Serial_Number";}
			return columnName;
		}



		/// <summary>
		/// Qualified call gives "GlobalSearchSubscriber.SecondarySearchField_Certificate_EDIPI",
		/// with EDIPI kept in capitals.
		/// </summary>
		public string FnSecondarySearchFieldCertificateEDIPI(bool includeTableName = false)
        {
			string columnName = "SecondarySearchField_Certificate_EDIPI";
			if(includeTableName){ columnName = "GlobalSearchSubscriber.SecondarySearchField_Certificate_EDIPI";}
			return columnName;
		}

    }
}
