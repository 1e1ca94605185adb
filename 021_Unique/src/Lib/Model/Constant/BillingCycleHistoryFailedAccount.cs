/*
 * Names the BillingCycleHistoryFailedAccount table and its five columns, as an array and as
 * constants. The columns are keyed by BillingCycleHistoryGUID and BillingAccountGUID, and the
 * table has no GUID of its own.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCycleHistoryFailedAccount
   {
		public const string TableName = @"BillingCycleHistoryFailedAccount";
		public static readonly string[] Fields = new string[]{@"BillingCycleHistoryGUID", @"BillingAccountGUID", @"Status", @"Error_Message", @"Technical_Details"};
	   
	   public static class Field
	   {
			public const string BillingCycleHistoryGUID = @"BillingCycleHistoryGUID";	
			public const string BillingAccountGUID = @"BillingAccountGUID";	
			public const string Status = @"Status";	
			public const string Error_Message = @"Error_Message";	
			public const string Technical_Details = @"Technical_Details";
	   }
   }
}
