/*
 * Names the BillingFundedProgramAccountAssoc table and its 12 columns, as an ordered array and as
 * one constant per column.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingFundedProgramAccountAssoc
   {
		public const string TableName = @"BillingFundedProgramAccountAssoc";
		/// <summary>
		/// After the GUID come the FundedProgramGUID and BillingAccountGUID pair at indexes 1 and
		/// 2, then the fund detail columns. The list matches BillingFundedAccountYear with
		/// Fiscal_Year_Name left out.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"FundedProgramGUID", @"BillingAccountGUID", @"Funds_Center", @"Fund", @"Functional_Area", @"Fund_Status_Information", @"Additional_Fund_Information", @"Distribution_FA", @"Allotment", @"Available_Allotment", @"Funding_Updated_Date"};
	   
	   /// <summary>
	   /// The constants are compiled into their callers, so dependent assemblies must be rebuilt
	   /// after any value changes.
	   /// </summary>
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
			public const string Distribution_FA = @"Distribution_FA";	
			public const string Allotment = @"Allotment";	
			public const string Available_Allotment = @"Available_Allotment";	
			public const string Funding_Updated_Date = @"Funding_Updated_Date";
	   }
   }
}
