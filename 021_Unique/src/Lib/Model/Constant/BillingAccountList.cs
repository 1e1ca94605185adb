/*
 * Names the BillingAccountList table and its 14 columns, given once as an ordered array and once
 * as one constant per column.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountList
   {
		public const string TableName = @"BillingAccountList";
		/// <summary>
		/// Some spellings belong to this list alone: the site and organization keys appear as
		/// Site_GUID and Org_GUID. BillingAccountNotesView uses SiteGUID and
		/// BillingAccountOfficialByNumber uses OrganizationGUID, so names cannot be copied from one
		/// of these classes to another.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"SubscriberGUID", @"Account_Number", @"Subscriber", @"Allow_Call_Charges", @"Allow_One_Time_Charges", @"Allow_Recurring_Charges", @"Account_Type", @"Site_GUID", @"Site_Name", @"Org_GUID", @"Created_Date", @"Organization_Name", @"BillingAddressGUID"};
	   
	   /// <summary>
	   /// The constants are compiled into their callers, so changing a value needs a rebuild of
	   /// every user.
	   /// </summary>
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string SubscriberGUID = @"SubscriberGUID";	
			public const string Account_Number = @"Account_Number";	
			public const string Subscriber = @"Subscriber";	
			public const string Allow_Call_Charges = @"Allow_Call_Charges";	
			public const string Allow_One_Time_Charges = @"Allow_One_Time_Charges";	
			public const string Allow_Recurring_Charges = @"Allow_Recurring_Charges";	
			public const string Account_Type = @"Account_Type";	
			public const string Site_GUID = @"Site_GUID";	
			public const string Site_Name = @"Site_Name";	
			public const string Org_GUID = @"Org_GUID";	
			public const string Created_Date = @"Created_Date";	
			public const string Organization_Name = @"Organization_Name";	
			public const string BillingAddressGUID = @"BillingAddressGUID";
	   }
   }
}
