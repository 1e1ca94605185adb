/*
 * Names the BillingCustomerCodeSyncRequest table and its two columns. Unlike most of these lists
 * it has no GUID column; it starts with CustomerCodeGUID, followed by Request_Date.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCustomerCodeSyncRequest
   {
		public const string TableName = @"BillingCustomerCodeSyncRequest";
		public static readonly string[] Fields = new string[]{@"CustomerCodeGUID", @"Request_Date"};
	   
	   public static class Field
	   {
			public const string CustomerCodeGUID = @"CustomerCodeGUID";	
			public const string Request_Date = @"Request_Date";
	   }
   }
}
