/*
 * Holds the view name of SubscriberMainView and the exact names of its eighteen columns as
 * compile-time constants, one per property of the matching DTOBasic.
 */
namespace Unique.DTO.View.SubscriberMainView
{
	/// <summary>
	/// Schema definition for the view SubscriberMainView
	/// </summary>
	public class SchemaDef 
	{
		public const string TableOrViewName = "SubscriberMainView";
		public const string FdGUID="GUID";
		public const string FdFirstName="First_Name";
		public const string FdMiddleName="Middle_Name";
		public const string FdLastName="Last_Name";
		public const string FdRank="Rank";
		public const string FdEmailAddress="Email_Address";
		public const string FdPublishingOption="Publishing_Option";
		public const string FdUserName="User_Name";
		public const string FdProfileGUID="ProfileGUID";
		public const string FdSiteGUID="SiteGUID";
		public const string FdSite="Site";
		public const string FdOrganizationGUID="OrganizationGUID";
		public const string FdOrganization="Organization";
		public const string FdAccountType="Account_Type";
		public const string FdIsPortalAdministrator="Is_Portal_Administrator";
		public const string FdCertificateUserName="Certificate_User_Name";
		public const string FdCertificateSerialNumber="Certificate_Serial_Number";
		/// <summary>
		/// Spelled CertiFicate_EDIPI with an inner capital F, unlike Certificate_EDIPI in
		/// SubscriberBillingAccountView; the constant name keeps the same spelling.
		/// </summary>
		public const string FdCertiFicateEDIPI="CertiFicate_EDIPI";
	}
}
