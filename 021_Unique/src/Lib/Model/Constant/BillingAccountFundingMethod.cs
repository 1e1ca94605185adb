/*
 * Names the BillingAccountFundingMethod table and its two columns, GUID and
 * Payment_or_Funding_Method, as an ordered array and as single constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountFundingMethod
   {
		public const string TableName = @"BillingAccountFundingMethod";
		public static readonly string[] Fields = new string[]{@"GUID", @"Payment_or_Funding_Method"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Payment_or_Funding_Method = @"Payment_or_Funding_Method";
	   }
   }
}
