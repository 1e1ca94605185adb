/*
 * Names the BillingFundedProgramNegativeBalanceTransfer table and its six columns, as an ordered
 * array and as one constant each.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingFundedProgramNegativeBalanceTransfer
   {
		public const string TableName = @"BillingFundedProgramNegativeBalanceTransfer";
		/// <summary>
		/// The two cost columns sit side by side, Transferred_Cost at index 3 and
		/// Foreign_Currency_Transferred_Cost at index 4, with Status last at index 5.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Date_of_Transfer", @"BillingAccountGUID", @"Transferred_Cost", @"Foreign_Currency_Transferred_Cost", @"Status"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Date_of_Transfer = @"Date_of_Transfer";	
			public const string BillingAccountGUID = @"BillingAccountGUID";	
			public const string Transferred_Cost = @"Transferred_Cost";	
			public const string Foreign_Currency_Transferred_Cost = @"Foreign_Currency_Transferred_Cost";	
			public const string Status = @"Status";
	   }
   }
}
