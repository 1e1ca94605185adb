/*
 * Holds compile-time string constants naming the SubscriberManagerAssocList view and each of its
 * columns, so other code can refer to them without retyping literals. Each Fd constant's value is
 * the exact database column name, which often differs from the member name by underscores:
 * FdLastName holds "Last_Name", while FdDateAdded keeps "DateAdded" unchanged. Because the members
 * are const, C# copies their values into any assembly that compiles against them, so changing one
 * needs those callers rebuilt.
 */
namespace Unique.DTO.View.SubscriberManagerAssocList
{
	/// <summary>
	/// The class has no instance members, so the constants are read as SchemaDef.FdGUID without
	/// creating an object. The same strings are written out again in this view's SchemaName class,
	/// so a rename has to be made in both places.
	/// </summary>
	public class SchemaDef
	{ 
		/// <summary>
		/// Equals the text SchemaName.TableOrViewName returns and the prefix SchemaName puts before
		/// qualified column names.
		/// </summary>
		public const string TableOrViewName = "SubscriberManagerAssocList";
		public const string FdTCOIdentityGUID = "TCOIdentityGUID";
		public const string FdResourceManagerIdentityGUID = "ResourceManagerIdentityGUID";
		public const string FdGUID = "GUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdAuthorized = "Authorized";
		public const string FdDisabled = "Disabled";
		public const string FdLastName = "Last_Name";
		public const string FdFirstName = "First_Name";
		public const string FdMiddleName = "Middle_Name";
		public const string FdJobDescription = "Job_Description";
		public const string FdAltSubNumber = "Alt_Sub_Number";
		public const string FdRank = "Rank";
		public const string FdBranch = "Branch";
		public const string FdGrade = "Grade";
		public const string FdRate = "Rate";
		public const string FdEmailAddress = "Email_Address";
		public const string FdSubscriberId = "Subscriber_Id";
		public const string FdContactPhoneNumber = "Contact_Phone_Number";
		public const string FdProfileGUID = "ProfileGUID";
		public const string FdUserName = "User_Name";
		public const string FdPublishingOption = "Publishing_Option";
		public const string FdKeyWord = "Key_Word";
		public const string FdDateAdded = "DateAdded";
		public const string FdAddedFrom = "AddedFrom";
		public const string FdActiveDirEntry = "ActiveDirEntry";
		public const string FdCommandingOfficerGUID = "CommandingOfficerGUID";
		public const string FdAccountType = "Account_Type";
		public const string FdPassword = "Password";
		public const string FdPasswordReset = "Password_Reset";
		public const string FdComments = "Comments";
		public const string FdSubscriberMisc1 = "Subscriber_Misc_1";
		public const string FdSubscriberMisc2 = "Subscriber_Misc_2";
		public const string FdSubscriberMisc3 = "Subscriber_Misc_3";
		public const string FdSubscriberMisc4 = "Subscriber_Misc_4";
		public const string FdSubscriberMisc5 = "Subscriber_Misc_5";
		public const string FdIsPortalAdministrator = "Is_Portal_Administrator";
		public const string FdPortalRequest = "Portal_Request";
		public const string FdCertificateUserName = "Certificate_User_Name";
		public const string FdCertificateSerialNumber = "Certificate_Serial_Number";
		public const string FdCertificateEDIPI = "Certificate_EDIPI";
		public const string FdCertificateBytes = "CertificateBytes";
		public const string FdLastLoginDate = "Last_Login_Date";
		public const string FdLastLoginLocation = "Last_Login_Location";
		public const string FdSubscriberDate1 = "Subscriber_Date_1";
		public const string FdSubscriberDate2 = "Subscriber_Date_2";
		public const string FdSubscriberDate3 = "Subscriber_Date_3";
		public const string FdSubscriberDate4 = "Subscriber_Date_4";
		public const string FdSubscriberDate5 = "Subscriber_Date_5";
	}
}
