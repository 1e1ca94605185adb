/*
 * Names the BillingCycleHistoryFailedAccountList table and its six columns, as an ordered array
 * and as single constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCycleHistoryFailedAccountList
   {
		public const string TableName = @"BillingCycleHistoryFailedAccountList";
		/// <summary>
		/// These are the names of BillingCycleHistoryFailedAccount with Account_Number inserted at
		/// index 2. As a result, Status moves from index 2 there to index 3 here.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"BillingCycleHistoryGUID", @"BillingAccountGUID", @"Account_Number", @"Status", @"Error_Message", @"Technical_Details"};
	   
	   public static class Field
	   {
			public const string BillingCycleHistoryGUID = @"BillingCycleHistoryGUID";	
			public const string BillingAccountGUID = @"BillingAccountGUID";	
			public const string Account_Number = @"Account_Number";	
			public const string Status = @"Status";	
			public const string Error_Message = @"Error_Message";	
			public const string Technical_Details = @"Technical_Details";
	   }
   }
}
