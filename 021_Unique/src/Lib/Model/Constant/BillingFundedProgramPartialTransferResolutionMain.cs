/*
 * Names the BillingFundedProgramPartialTransferResolutionMain table and its two columns, GUID and
 * Resolution_Date, as an ordered array and as single constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingFundedProgramPartialTransferResolutionMain
   {
		public const string TableName = @"BillingFundedProgramPartialTransferResolutionMain";
		public static readonly string[] Fields = new string[]{@"GUID", @"Resolution_Date"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Resolution_Date = @"Resolution_Date";
	   }
   }
}
