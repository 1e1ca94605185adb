/*
 * Names the BillingFundedAccountYear table and its 13 columns, as an ordered array and as one
 * constant per column.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingFundedAccountYear
   {
		public const string TableName = @"BillingFundedAccountYear";
		/// <summary>
		/// The names and order match BillingFundedProgramAccountAssoc, except that Fiscal_Year_Name
		/// is inserted at index 8. Distribution_FA, Allotment, Available_Allotment and
		/// Funding_Updated_Date therefore sit at indexes 9 to 12 here instead of 8 to 11.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"FundedProgramGUID", @"BillingAccountGUID", @"Funds_Center", @"Fund", @"Functional_Area", @"Fund_Status_Information", @"Additional_Fund_Information", @"Fiscal_Year_Name", @"Distribution_FA", @"Allotment", @"Available_Allotment", @"Funding_Updated_Date"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string FundedProgramGUID = @"FundedProgramGUID";	
			public const string BillingAccountGUID = @"BillingAccountGUID";	
			public const string Funds_Center = @"Funds_Center";	
			public const string Fund = @"Fund";	
			public const string Functional_Area = @"Functional_Area";	
			public const string Fund_Status_Information = @"Fund_Status_Information";	
			public const string Additional_Fund_Information = @"Additional_Fund_Information";	
			public const string Fiscal_Year_Name = @"Fiscal_Year_Name";	
			public const string Distribution_FA = @"Distribution_FA";	
			public const string Allotment = @"Allotment";	
			public const string Available_Allotment = @"Available_Allotment";	
			public const string Funding_Updated_Date = @"Funding_Updated_Date";
	   }
   }
}
