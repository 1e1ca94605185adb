/*
 * Names the BillingCustomerCode table and its 29 columns, given once as an ordered array and once
 * as one constant per column, with the same spelling in both. Nine named columns come first.
 * Fifteen numbered miscellaneous columns and five numbered date columns follow.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCustomerCode
   {
		public const string TableName = @"BillingCustomerCode";
		/// <summary>
		/// The numbered columns follow fixed index rules: Customer_Code_Miscellaneous_n sits at
		/// index 8 + n and Customer_Code_Date_n at index 23 + n. So Miscellaneous_1 is at 9,
		/// Miscellaneous_15 at 23, Date_1 at 24 and Date_5 at 28, the last index. Adding a column
		/// anywhere before the end shifts every later index.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Customer_Code", @"Customer_Name", @"Allow_Call_Charge_Selection", @"Allow_One_Time_Charge_Selection", @"Allow_Recurring_Charge_Selection", @"Primary_Contact_Number", @"Email_Address", @"Close_Date", @"Customer_Code_Miscellaneous_1", @"Customer_Code_Miscellaneous_2", @"Customer_Code_Miscellaneous_3", @"Customer_Code_Miscellaneous_4", @"Customer_Code_Miscellaneous_5", @"Customer_Code_Miscellaneous_6", @"Customer_Code_Miscellaneous_7", @"Customer_Code_Miscellaneous_8", @"Customer_Code_Miscellaneous_9", @"Customer_Code_Miscellaneous_10", @"Customer_Code_Miscellaneous_11", @"Customer_Code_Miscellaneous_12", @"Customer_Code_Miscellaneous_13", @"Customer_Code_Miscellaneous_14", @"Customer_Code_Miscellaneous_15", @"Customer_Code_Date_1", @"Customer_Code_Date_2", @"Customer_Code_Date_3", @"Customer_Code_Date_4", @"Customer_Code_Date_5"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Customer_Code = @"Customer_Code";	
			public const string Customer_Name = @"Customer_Name";	
			/// <summary>
			/// The three charge-selection flags occupy indexes 3 to 5, in the order call, one-time,
			/// recurring. BillingAccountList uses different names, such as Allow_Call_Charges,
			/// without Selection.
			/// </summary>
			public const string Allow_Call_Charge_Selection = @"Allow_Call_Charge_Selection";	
			public const string Allow_One_Time_Charge_Selection = @"Allow_One_Time_Charge_Selection";	
			public const string Allow_Recurring_Charge_Selection = @"Allow_Recurring_Charge_Selection";	
			public const string Primary_Contact_Number = @"Primary_Contact_Number";	
			public const string Email_Address = @"Email_Address";	
			public const string Close_Date = @"Close_Date";	
			/// <summary>
			/// Numbering starts at 1, not 0, and the numeric suffix is the only difference between
			/// these fifteen names. Close_Date, just before them, is at index 8.
			/// </summary>
			public const string Customer_Code_Miscellaneous_1 = @"Customer_Code_Miscellaneous_1";	
			public const string Customer_Code_Miscellaneous_2 = @"Customer_Code_Miscellaneous_2";	
			public const string Customer_Code_Miscellaneous_3 = @"Customer_Code_Miscellaneous_3";	
			public const string Customer_Code_Miscellaneous_4 = @"Customer_Code_Miscellaneous_4";	
			public const string Customer_Code_Miscellaneous_5 = @"Customer_Code_Miscellaneous_5";	
			public const string Customer_Code_Miscellaneous_6 = @"Customer_Code_Miscellaneous_6";	
			public const string Customer_Code_Miscellaneous_7 = @"Customer_Code_Miscellaneous_7";	
			public const string Customer_Code_Miscellaneous_8 = @"Customer_Code_Miscellaneous_8";	
			public const string Customer_Code_Miscellaneous_9 = @"Customer_Code_Miscellaneous_9";	
			public const string Customer_Code_Miscellaneous_10 = @"Customer_Code_Miscellaneous_10";	
			public const string Customer_Code_Miscellaneous_11 = @"Customer_Code_Miscellaneous_11";	
			public const string Customer_Code_Miscellaneous_12 = @"Customer_Code_Miscellaneous_12";	
			public const string Customer_Code_Miscellaneous_13 = @"Customer_Code_Miscellaneous_13";	
			public const string Customer_Code_Miscellaneous_14 = @"Customer_Code_Miscellaneous_14";	
			public const string Customer_Code_Miscellaneous_15 = @"Customer_Code_Miscellaneous_15";	
			public const string Customer_Code_Date_1 = @"Customer_Code_Date_1";	
			public const string Customer_Code_Date_2 = @"Customer_Code_Date_2";	
			public const string Customer_Code_Date_3 = @"Customer_Code_Date_3";	
			public const string Customer_Code_Date_4 = @"Customer_Code_Date_4";	
			public const string Customer_Code_Date_5 = @"Customer_Code_Date_5";
	   }
   }
}
