/*
 * Names the BillingFundedProgramPartialTransferResolutionDetail table and its eight columns, as an
 * ordered array and as one constant per column.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingFundedProgramPartialTransferResolutionDetail
   {
		public const string TableName = @"BillingFundedProgramPartialTransferResolutionDetail";
		/// <summary>
		/// TransferResolutionMainGUID at index 1 is followed by two name-and-key pairs at indexes 2
		/// to 5: Historical_Account_Number with HistoricalBillingAccountGUID, and
		/// Historical_Funded_Program with HistoricalBillingFundedProgramGUID. The two cost totals
		/// close the list at indexes 6 and 7.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"TransferResolutionMainGUID", @"Historical_Account_Number", @"HistoricalBillingAccountGUID", @"Historical_Funded_Program", @"HistoricalBillingFundedProgramGUID", @"Total_Account_Resolved_Cost", @"Total_Account_Foreign_Currency_Resolved_Cost"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string TransferResolutionMainGUID = @"TransferResolutionMainGUID";	
			public const string Historical_Account_Number = @"Historical_Account_Number";	
			public const string HistoricalBillingAccountGUID = @"HistoricalBillingAccountGUID";	
			public const string Historical_Funded_Program = @"Historical_Funded_Program";	
			public const string HistoricalBillingFundedProgramGUID = @"HistoricalBillingFundedProgramGUID";	
			public const string Total_Account_Resolved_Cost = @"Total_Account_Resolved_Cost";	
			public const string Total_Account_Foreign_Currency_Resolved_Cost = @"Total_Account_Foreign_Currency_Resolved_Cost";
	   }
   }
}
