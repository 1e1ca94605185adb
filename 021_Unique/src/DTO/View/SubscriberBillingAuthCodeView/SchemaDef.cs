/*
 * Lists the view name of SubscriberBillingAuthCodeView and the exact names of its six columns as
 * compile-time constants.
 */
namespace Unique.DTO.View.SubscriberBillingAuthCodeView
{
	/// <summary>
	/// Schema definition for the view SubscriberBillingAuthCodeView
	/// </summary>
	public class SchemaDef 
	{
		public const string TableOrViewName = "SubscriberBillingAuthCodeView";
		public const string FdGUID="GUID";
		public const string FdFirstName="First_Name";
		public const string FdLastName="Last_Name";
		public const string FdUserName="User_Name";
		/// <summary>
		/// The column name keeps its underscore, unlike the constant name.
		/// </summary>
		public const string FdAuthorizationCode="Authorization_Code";
		public const string FdAuthCodeGUID="AuthCodeGUID";
	}
}
