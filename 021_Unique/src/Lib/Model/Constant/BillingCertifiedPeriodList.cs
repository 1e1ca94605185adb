/*
 * Names the BillingCertifiedPeriodList table and its eight columns, as an ordered array and as
 * single constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCertifiedPeriodList
   {
		public const string TableName = @"BillingCertifiedPeriodList";
		/// <summary>
		/// The period bounds are split into month and day columns: From_Month and From_Day at
		/// indexes 2 and 3, To_Month and To_Day at 4 and 5. The only year column is Fiscal_Year at
		/// index 1.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Fiscal_Year", @"From_Month", @"From_Day", @"To_Month", @"To_Day", @"Total_Certified_Bills", @"Total_Uncertified_Bills"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Fiscal_Year = @"Fiscal_Year";	
			public const string From_Month = @"From_Month";	
			public const string From_Day = @"From_Day";	
			public const string To_Month = @"To_Month";	
			public const string To_Day = @"To_Day";	
			public const string Total_Certified_Bills = @"Total_Certified_Bills";	
			public const string Total_Uncertified_Bills = @"Total_Uncertified_Bills";
	   }
   }
}
