/*
 * Names the BillingAccountFutureStatus table and its nine columns, as an ordered array and as
 * single constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountFutureStatus
   {
		public const string TableName = @"BillingAccountFutureStatus";
		/// <summary>
		/// These are the same nine names in the same order as BillingAccountStatus, with GUID1 at
		/// index 0 ahead of GUID at index 1. Only TableName tells the two classes apart.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID1", @"GUID", @"UserGUID", @"BillingAccountGUID", @"Status", @"Date_Requested", @"AccountStatusChangeTypeGUID", @"Date_Applied", @"Note"};
	   
	   public static class Field
	   {
			public const string GUID1 = @"GUID1";	
			public const string GUID = @"GUID";	
			public const string UserGUID = @"UserGUID";	
			public const string BillingAccountGUID = @"BillingAccountGUID";	
			public const string Status = @"Status";	
			public const string Date_Requested = @"Date_Requested";	
			public const string AccountStatusChangeTypeGUID = @"AccountStatusChangeTypeGUID";	
			public const string Date_Applied = @"Date_Applied";	
			public const string Note = @"Note";
	   }
   }
}
