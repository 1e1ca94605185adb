/*
 * Names the BillingAccountFundingLocation table and its two columns, GUID and
 * Payment_or_Funding_Location, both as one ordered array and as separate constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountFundingLocation
   {
		public const string TableName = @"BillingAccountFundingLocation";
		public static readonly string[] Fields = new string[]{@"GUID", @"Payment_or_Funding_Location"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Payment_or_Funding_Location = @"Payment_or_Funding_Location";
	   }
   }
}
