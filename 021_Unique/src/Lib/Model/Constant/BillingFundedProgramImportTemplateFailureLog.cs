/*
 * Names the BillingFundedProgramImportTemplateFailureLog table and its four columns, as an array
 * and as constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingFundedProgramImportTemplateFailureLog
   {
		public const string TableName = @"BillingFundedProgramImportTemplateFailureLog";
		/// <summary>
		/// The order is GUID, FundedProgramImportTemplateGUID, Row_Number, Reason_for_Failure, at
		/// indexes 0 to 3.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"FundedProgramImportTemplateGUID", @"Row_Number", @"Reason_for_Failure"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string FundedProgramImportTemplateGUID = @"FundedProgramImportTemplateGUID";	
			public const string Row_Number = @"Row_Number";	
			public const string Reason_for_Failure = @"Reason_for_Failure";
	   }
   }
}
