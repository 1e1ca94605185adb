using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Xml.Serialization;
#if !NET35
using System.ComponentModel.DataAnnotations;
#endif

namespace Unique.DTO.View.BillingAccountUnofficialByNumber
{
	public class SchemaDef
	{
	    public const string TableOrViewName = "BillingAccountUnofficialByNumber";
		public const string FdGUID = "GUID";
		public const string FdAccountNumber = "Account_Number";
		public const string FdCreatedDate = "Created_Date";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdItemType = "Item_Type";
		public const string FdSiteName = "Site_Name";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdOrganizationPath = "Organization_Path";
		public const string FdSubscriberLastName = "Subscriber_Last_Name";
		public const string FdSubscriberFirstName = "Subscriber_First_Name";
		public const string FdStatementBalance = "Statement_Balance";
		public const string FdAllowOneTimeCharges = "Allow_One_Time_Charges";
		public const string FdAllowRecurringCharges = "Allow_Recurring_Charges";
		public const string FdAllowCallCharges = "Allow_Call_Charges";
		public const string FdAccountType = "Account_Type";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
	}
}
