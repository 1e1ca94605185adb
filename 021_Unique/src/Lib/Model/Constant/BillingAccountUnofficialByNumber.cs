/*
 * Names the BillingAccountUnofficialByNumber table and its 18 columns, as an ordered array and as
 * one constant per column.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountUnofficialByNumber
   {
		public const string TableName = @"BillingAccountUnofficialByNumber";
		/// <summary>
		/// Statement_Balance at index 10 is the one column missing from
		/// BillingAccountOfficialByNumber, and that list's billing start and end dates are missing
		/// here. SubscriberGUID, SiteGUID and OrganizationGUID take the last three places, indexes
		/// 15 to 17.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Account_Number", @"Created_Date", @"Item_Number_or_Name", @"Item_Type", @"Site_Name", @"Organization_Name", @"Organization_Path", @"Subscriber_Last_Name", @"Subscriber_First_Name", @"Statement_Balance", @"Allow_One_Time_Charges", @"Allow_Recurring_Charges", @"Allow_Call_Charges", @"Account_Type", @"SubscriberGUID", @"SiteGUID", @"OrganizationGUID"};
	   
	   /// <summary>
	   /// Const values are built into their callers, so a change here reaches other assemblies only
	   /// after they are recompiled.
	   /// </summary>
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Account_Number = @"Account_Number";	
			public const string Created_Date = @"Created_Date";	
			public const string Item_Number_or_Name = @"Item_Number_or_Name";	
			public const string Item_Type = @"Item_Type";	
			public const string Site_Name = @"Site_Name";	
			public const string Organization_Name = @"Organization_Name";	
			public const string Organization_Path = @"Organization_Path";	
			public const string Subscriber_Last_Name = @"Subscriber_Last_Name";	
			public const string Subscriber_First_Name = @"Subscriber_First_Name";	
			public const string Statement_Balance = @"Statement_Balance";	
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
