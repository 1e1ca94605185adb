/*
 * Returns the SubscriberManagerAssocList view name and its column names as strings, optionally
 * qualified with the view name for places where several tables or views are in scope. Every Fn
 * method follows one pattern: it starts from the raw column name and, only when includeTableName
 * is true, prefixes "SubscriberManagerAssocList." before returning it. The methods keep no state
 * and do not call each other, so they can be called in any order and any number of times. The
 * literal names match the constants in this view's SchemaDef but are repeated here rather than
 * read from it.
 */
namespace Unique.DTO.View.SubscriberManagerAssocList
{
	/// <summary>
	/// Unlike SchemaDef, the members here are instance methods, so callers need an instance (new
	/// SchemaName()) before asking for a name; the class has no fields, so every instance returns
	/// the same results.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare view name with no schema or database prefix; it is the same text used
		/// as the prefix in every Fn method below.
		/// </summary>
		public string TableOrViewName()
		{
			return "SubscriberManagerAssocList";
		}
		/// <summary>
		/// Because includeTableName defaults to false, FnTCOIdentityGUID() yields the bare
		/// "TCOIdentityGUID", while FnTCOIdentityGUID(true) yields
		/// "SubscriberManagerAssocList.TCOIdentityGUID".
		/// </summary>
		public string FnTCOIdentityGUID(bool includeTableName = false)
		{
			var sFieldName = "TCOIdentityGUID";
			if (includeTableName)
			{
				// The prefix is joined with a single dot; no brackets, quotes or alias are added,
				// so a caller that needs a quoted identifier has to add it itself.
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnResourceManagerIdentityGUID(bool includeTableName = false)
		{
			var sFieldName = "ResourceManagerIdentityGUID";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// The bare name "GUID" is also used by other views here, SubscriberNotesView among them,
		/// so passing true gives "SubscriberManagerAssocList.GUID", which stays distinct when both
		/// names appear in one statement.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var sFieldName = "GUID";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSiteGUID(bool includeTableName = false)
		{
			var sFieldName = "SiteGUID";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnOrganizationGUID(bool includeTableName = false)
		{
			var sFieldName = "OrganizationGUID";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnAuthorized(bool includeTableName = false)
		{
			var sFieldName = "Authorized";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnDisabled(bool includeTableName = false)
		{
			var sFieldName = "Disabled";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// Returns "Last_Name" with an underscore even though the method is named FnLastName; the
		/// string, not the method name, is what matches the column, the same as
		/// SchemaDef.FdLastName.
		/// </summary>
		public string FnLastName(bool includeTableName = false)
		{
			var sFieldName = "Last_Name";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnFirstName(bool includeTableName = false)
		{
			var sFieldName = "First_Name";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnMiddleName(bool includeTableName = false)
		{
			var sFieldName = "Middle_Name";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnJobDescription(bool includeTableName = false)
		{
			var sFieldName = "Job_Description";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnAltSubNumber(bool includeTableName = false)
		{
			var sFieldName = "Alt_Sub_Number";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnRank(bool includeTableName = false)
		{
			var sFieldName = "Rank";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnBranch(bool includeTableName = false)
		{
			var sFieldName = "Branch";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnGrade(bool includeTableName = false)
		{
			var sFieldName = "Grade";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnRate(bool includeTableName = false)
		{
			var sFieldName = "Rate";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnEmailAddress(bool includeTableName = false)
		{
			var sFieldName = "Email_Address";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSubscriberId(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Id";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnContactPhoneNumber(bool includeTableName = false)
		{
			var sFieldName = "Contact_Phone_Number";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnProfileGUID(bool includeTableName = false)
		{
			var sFieldName = "ProfileGUID";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// FnUserName(true) runs as follows: sFieldName starts as "User_Name", the if branch runs,
		/// and "SubscriberManagerAssocList.User_Name" is returned; with false the branch is skipped
		/// and "User_Name" comes back unchanged.
		/// </summary>
		public string FnUserName(bool includeTableName = false)
		{
			var sFieldName = "User_Name";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnPublishingOption(bool includeTableName = false)
		{
			var sFieldName = "Publishing_Option";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnKeyWord(bool includeTableName = false)
		{
			var sFieldName = "Key_Word";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// Not every name is underscored: "DateAdded", "AddedFrom" and "ActiveDirEntry" keep the
		/// column's own Pascal case, so each string must be copied exactly from the view rather
		/// than derived from the method name.
		/// </summary>
		public string FnDateAdded(bool includeTableName = false)
		{
			var sFieldName = "DateAdded";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnAddedFrom(bool includeTableName = false)
		{
			var sFieldName = "AddedFrom";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnActiveDirEntry(bool includeTableName = false)
		{
			var sFieldName = "ActiveDirEntry";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// Like the other GUID columns here, CommandingOfficerGUID has no underscores between its
		/// words.
		/// </summary>
		public string FnCommandingOfficerGUID(bool includeTableName = false)
		{
			var sFieldName = "CommandingOfficerGUID";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnAccountType(bool includeTableName = false)
		{
			var sFieldName = "Account_Type";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// Returns only the column name; this method reads and writes no data.
		/// </summary>
		public string FnPassword(bool includeTableName = false)
		{
			var sFieldName = "Password";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnPasswordReset(bool includeTableName = false)
		{
			var sFieldName = "Password_Reset";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnComments(bool includeTableName = false)
		{
			var sFieldName = "Comments";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// The Subscriber_Misc methods differ only in the trailing digit, 1 to 5, of the returned
		/// string; for example, FnSubscriberMisc3(true) gives
		/// "SubscriberManagerAssocList.Subscriber_Misc_3".
		/// </summary>
		public string FnSubscriberMisc1(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Misc_1";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSubscriberMisc2(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Misc_2";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSubscriberMisc3(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Misc_3";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSubscriberMisc4(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Misc_4";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSubscriberMisc5(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Misc_5";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnIsPortalAdministrator(bool includeTableName = false)
		{
			var sFieldName = "Is_Portal_Administrator";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnPortalRequest(bool includeTableName = false)
		{
			var sFieldName = "Portal_Request";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnCertificateUserName(bool includeTableName = false)
		{
			var sFieldName = "Certificate_User_Name";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnCertificateSerialNumber(bool includeTableName = false)
		{
			var sFieldName = "Certificate_Serial_Number";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// Returns "Certificate_EDIPI" as written, keeping the upper-case letters of the column
		/// name.
		/// </summary>
		public string FnCertificateEDIPI(bool includeTableName = false)
		{
			var sFieldName = "Certificate_EDIPI";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// Unlike the other certificate columns, this name has no underscores: "CertificateBytes".
		/// </summary>
		public string FnCertificateBytes(bool includeTableName = false)
		{
			var sFieldName = "CertificateBytes";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnLastLoginDate(bool includeTableName = false)
		{
			var sFieldName = "Last_Login_Date";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnLastLoginLocation(bool includeTableName = false)
		{
			var sFieldName = "Last_Login_Location";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// The Subscriber_Date methods mirror the Misc ones: the returned string ends in the digit
		/// 1 to 5 that matches the method name.
		/// </summary>
		public string FnSubscriberDate1(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Date_1";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSubscriberDate2(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Date_2";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSubscriberDate3(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Date_3";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		public string FnSubscriberDate4(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Date_4";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		} 
		/// <summary>
		/// With true the result is "SubscriberManagerAssocList.Subscriber_Date_5", which is the
		/// text TableOrViewName returns, a dot, and the column name.
		/// </summary>
		public string FnSubscriberDate5(bool includeTableName = false)
		{
			var sFieldName = "Subscriber_Date_5";
			if (includeTableName)
			{
				sFieldName = "SubscriberManagerAssocList." + sFieldName;
			}
			return sFieldName;
		}
	}
}
