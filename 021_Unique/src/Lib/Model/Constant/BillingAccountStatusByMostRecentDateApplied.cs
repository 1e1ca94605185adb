/*
 * Names BillingAccountStatusByMostRecentDateApplied and its three columns, GUID, Status and
 * Date_Applied, which are spelled as in BillingAccountStatus.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountStatusByMostRecentDateApplied
   {
		public const string TableName = @"BillingAccountStatusByMostRecentDateApplied";
		public static readonly string[] Fields = new string[]{@"GUID", @"Status", @"Date_Applied"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Status = @"Status";	
			public const string Date_Applied = @"Date_Applied";
	   }
   }
}
