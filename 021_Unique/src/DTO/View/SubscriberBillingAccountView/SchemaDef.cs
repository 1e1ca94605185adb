/*
 * Holds the name of SubscriberBillingAccountView and one string constant per column, each value
 * being the exact column name as written in the view. Other code can use these constants instead
 * of literal column names, so a rename is made in one place. Because they are const, their values
 * are compiled into every assembly that reads them, and those assemblies must be rebuilt before a
 * changed value takes effect.
 */
namespace Unique.DTO.View.SubscriberBillingAccountView
{
	/// <summary>
	/// Schema definition for the view SubscriberBillingAccountView
	/// </summary>
	public class SchemaDef 
	{
		/// <summary>
		/// The view name; the column constants below are bare names with no view prefix.
		/// </summary>
		public const string TableOrViewName = "SubscriberBillingAccountView";
		public const string FdGUID="GUID";
		public const string FdSite="Site";
		public const string FdSiteGUID="SiteGUID";
		public const string FdOrganizationGUID="OrganizationGUID";
		public const string FdOrganization="Organization";
		public const string FdOrganizationPath="Organization_Path";
		public const string FdAuthorized="Authorized";
		public const string FdDisabled="Disabled";
		/// <summary>
		/// Constant names drop the underscores that many column names keep, as FdLastName holds
		/// Last_Name, while columns such as SiteGUID, AddedFrom or DateAdded have none, so a column
		/// name must be read from the value and not inferred from the constant name.
		/// </summary>
		public const string FdLastName="Last_Name";
		public const string FdFirstName="First_Name";
		public const string FdMiddleName="Middle_Name";
		public const string FdUserName="User_Name";
		public const string FdAltSubNumber="Alt_Sub_Number";
		public const string FdRank="Rank";
		public const string FdBranch="Branch";
		public const string FdGrade="Grade";
		public const string FdRate="Rate";
		public const string FdCommandingOfficerGUID="CommandingOfficerGUID";
		public const string FdProfileGUID="ProfileGUID";
		public const string FdPublishingOption="Publishing_Option";
		public const string FdJobDescription="Job_Description";
		public const string FdEmailAddress="Email_Address";
		public const string FdContactPhoneNumber="Contact_Phone_Number";
		public const string FdKeyWord="Key_Word";
		public const string FdBillingAccountGUID="BillingAccountGUID";
		public const string FdAddedFrom="AddedFrom";
		public const string FdDateAdded="DateAdded";
		public const string FdPassword="Password";
		public const string FdPasswordReset="Password_Reset";
		public const string FdAccountType="Account_Type";
		public const string FdComments="Comments";
		public const string FdSubscriberMisc1="Subscriber_Misc_1";
		public const string FdSubscriberMisc2="Subscriber_Misc_2";
		public const string FdSubscriberMisc3="Subscriber_Misc_3";
		public const string FdSubscriberMisc4="Subscriber_Misc_4";
		public const string FdSubscriberMisc5="Subscriber_Misc_5";
		public const string FdIsPortalAdministrator="Is_Portal_Administrator";
		public const string FdCertificateUserName="Certificate_User_Name";
		public const string FdCertificateSerialNumber="Certificate_Serial_Number";
		public const string FdCertificateEDIPI="Certificate_EDIPI";
		public const string FdCustomerCode="Customer_Code";
		public const string FdSubscriberDate1="Subscriber_Date_1";
		public const string FdSubscriberDate2="Subscriber_Date_2";
		public const string FdSubscriberDate3="Subscriber_Date_3";
		public const string FdSubscriberDate4="Subscriber_Date_4";
		public const string FdSubscriberDate5="Subscriber_Date_5";
	}
}
