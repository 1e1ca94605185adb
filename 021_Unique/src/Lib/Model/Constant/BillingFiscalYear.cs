/*
 * Names the BillingFiscalYear table and its five columns, as an ordered array and as one constant
 * each.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingFiscalYear
   {
		public const string TableName = @"BillingFiscalYear";
		/// <summary>
		/// DefaultAccountGUID is last, at index 4, after the year's name and its start and end
		/// dates.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Fiscal_Year_Name", @"Fiscal_Year_Start_Date", @"Fiscal_Year_End_Date", @"DefaultAccountGUID"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Fiscal_Year_Name = @"Fiscal_Year_Name";	
			public const string Fiscal_Year_Start_Date = @"Fiscal_Year_Start_Date";	
			public const string Fiscal_Year_End_Date = @"Fiscal_Year_End_Date";	
			public const string DefaultAccountGUID = @"DefaultAccountGUID";
	   }
   }
}
