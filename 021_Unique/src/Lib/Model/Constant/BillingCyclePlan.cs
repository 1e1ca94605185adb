/*
 * Names the BillingCyclePlan table and its seven columns, as an ordered array and as one constant
 * each.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCyclePlan
   {
		public const string TableName = @"BillingCyclePlan";
		/// <summary>
		/// Sequence sits at index 1. The four date columns, From_Date, To_Date, Billing_Date and
		/// Due_Date, follow at indexes 2 to 5, and Account_Type comes last at 6.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Sequence", @"From_Date", @"To_Date", @"Billing_Date", @"Due_Date", @"Account_Type"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Sequence = @"Sequence";	
			public const string From_Date = @"From_Date";	
			public const string To_Date = @"To_Date";	
			public const string Billing_Date = @"Billing_Date";	
			public const string Due_Date = @"Due_Date";	
			public const string Account_Type = @"Account_Type";
	   }
   }
}
