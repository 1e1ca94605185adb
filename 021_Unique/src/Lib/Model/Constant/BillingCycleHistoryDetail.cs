/*
 * Names the BillingCycleHistoryDetail table and its two key columns, BillingCycleHistoryGUID and
 * BilledHistoryGUID. There is no separate GUID column.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCycleHistoryDetail
   {
		public const string TableName = @"BillingCycleHistoryDetail";
		public static readonly string[] Fields = new string[]{@"BillingCycleHistoryGUID", @"BilledHistoryGUID"};
	   
	   public static class Field
	   {
			public const string BillingCycleHistoryGUID = @"BillingCycleHistoryGUID";	
			public const string BilledHistoryGUID = @"BilledHistoryGUID";
	   }
   }
}
