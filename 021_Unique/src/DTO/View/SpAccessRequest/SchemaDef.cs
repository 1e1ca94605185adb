/*
 * Holds the SpAccessRequest view name and its column names as compile-time constants, the same
 * strings the SchemaName methods return and the DTOBasic attributes carry, so a rename must change
 * all three.
 */
namespace Unique.DTO.View.SpAccessRequest {
	public class SchemaDef {
		/// <summary>
		/// These constants are bare names; only SchemaName's methods can add the view prefix.
		/// </summary>
		public const string TableOrViewName= "SpAccessRequest";
		public const string FdGUID= "GUID";
		public const string FdSiteGUID= "SiteGUID";
		public const string FdOrganizationGUID= "OrganizationGUID";
		public const string FdUserName= "User_Name";
		public const string FdFirstName= "First_Name";
		public const string FdLastName= "Last_Name";
		public const string FdEmailAddress= "Email_Address";
		public const string FdAuthorized= "Authorized";
		public const string FdAccountType= "Account_Type";
		public const string FdDateAdded= "Date_Added";
		public const string FdIsPortalAdministrator= "Is_Portal_Administrator";
		public const string FdCertificateUserName= "Certificate_User_Name";
		public const string FdCertificateEDIPI= "Certificate_EDIPI";
		public const string FdCustomerCode= "Customer_Code";
	}
}
