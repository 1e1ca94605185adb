/*
 * Names the BillingCycleHistoryDetailList table and its 12 columns, as an ordered array and as
 * single constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCycleHistoryDetailList
   {
		public const string TableName = @"BillingCycleHistoryDetailList";
		/// <summary>
		/// The first two entries are the same two keys that BillingCycleHistoryDetail lists, in the
		/// same order. BillingAccountGUID, the account number and type, the two bill dates and five
		/// Total_ amounts follow at indexes 2 to 11.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"BillingCycleHistoryGUID", @"BilledHistoryGUID", @"BillingAccountGUID", @"Account_Number", @"Account_Type", @"Bill_From_Date", @"Bill_To_Date", @"Total_Payment", @"Total_OneTime_Charge", @"Total_Recurring_Charge", @"Total_Call_Charge", @"Total_Adjustment_Charge"};
	   
	   public static class Field
	   {
			public const string BillingCycleHistoryGUID = @"BillingCycleHistoryGUID";	
			public const string BilledHistoryGUID = @"BilledHistoryGUID";	
			public const string BillingAccountGUID = @"BillingAccountGUID";	
			public const string Account_Number = @"Account_Number";	
			public const string Account_Type = @"Account_Type";	
			public const string Bill_From_Date = @"Bill_From_Date";	
			public const string Bill_To_Date = @"Bill_To_Date";	
			public const string Total_Payment = @"Total_Payment";	
			/// <summary>
			/// This list spells OneTime without the underscore, unlike Allow_One_Time_Charges in
			/// the account lists.
			/// </summary>
			public const string Total_OneTime_Charge = @"Total_OneTime_Charge";	
			public const string Total_Recurring_Charge = @"Total_Recurring_Charge";	
			public const string Total_Call_Charge = @"Total_Call_Charge";	
			public const string Total_Adjustment_Charge = @"Total_Adjustment_Charge";
	   }
   }
}
