/*
 * Names the BillingAccountSubscriberAssoc table and its three columns as an array and as
 * constants: its GUID plus the BillingAccountGUID and SubscriberGUID pair.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountSubscriberAssoc
   {
		public const string TableName = @"BillingAccountSubscriberAssoc";
		public static readonly string[] Fields = new string[]{@"GUID", @"BillingAccountGUID", @"SubscriberGUID"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string BillingAccountGUID = @"BillingAccountGUID";	
			public const string SubscriberGUID = @"SubscriberGUID";
	   }
   }
}
