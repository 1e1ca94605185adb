/*
 * Names the BillingAccountFundingType table and its two columns, GUID and Payment_or_Funding_Type,
 * as an ordered array and as single constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountFundingType
   {
		public const string TableName = @"BillingAccountFundingType";
		public static readonly string[] Fields = new string[]{@"GUID", @"Payment_or_Funding_Type"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Payment_or_Funding_Type = @"Payment_or_Funding_Type";
	   }
   }
}
