/*
 * Names the BillingAccountOfficialByNumber table and its 19 columns, as an ordered array for bulk
 * use and as one constant per column for single lookups. Its column set overlaps
 * BillingAccountUnofficialByNumber but is not the same.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountOfficialByNumber
   {
		public const string TableName = @"BillingAccountOfficialByNumber";
		/// <summary>
		/// Compared with BillingAccountUnofficialByNumber, this list adds Billing_Start_Date and
		/// Billing_End_Date at indexes 3 and 4 and has no Statement_Balance. Later indexes
		/// therefore differ between the two: Item_Number_or_Name is at index 5 here but at index 3
		/// there.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Account_Number", @"Created_Date", @"Billing_Start_Date", @"Billing_End_Date", @"Item_Number_or_Name", @"Item_Type", @"Site_Name", @"Organization_Name", @"Organization_Path", @"Subscriber_Last_Name", @"Subscriber_First_Name", @"Allow_One_Time_Charges", @"Allow_Recurring_Charges", @"Allow_Call_Charges", @"Account_Type", @"SubscriberGUID", @"SiteGUID", @"OrganizationGUID"};
	   
	   /// <summary>
	   /// Each constant holds exactly its own identifier as text, so Field.X equals the X entry in
	   /// Fields.
	   /// </summary>
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Account_Number = @"Account_Number";	
			public const string Created_Date = @"Created_Date";	
			public const string Billing_Start_Date = @"Billing_Start_Date";	
			public const string Billing_End_Date = @"Billing_End_Date";	
			public const string Item_Number_or_Name = @"Item_Number_or_Name";	
			public const string Item_Type = @"Item_Type";	
			public const string Site_Name = @"Site_Name";	
			public const string Organization_Name = @"Organization_Name";	
			public const string Organization_Path = @"Organization_Path";	
			public const string Subscriber_Last_Name = @"Subscriber_Last_Name";	
			public const string Subscriber_First_Name = @"Subscriber_First_Name";	
			public const string Allow_One_Time_Charges = @"Allow_One_Time_Charges";	
			public const string Allow_Recurring_Charges = @"Allow_Recurring_Charges";	
			public const string Allow_Call_Charges = @"Allow_Call_Charges";	
			public const string Account_Type = @"Account_Type";	
			public const string SubscriberGUID = @"SubscriberGUID";	
			public const string SiteGUID = @"SiteGUID";	
			public const string OrganizationGUID = @"OrganizationGUID";
	   }
   }
}
