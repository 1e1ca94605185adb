/*
 * Names the BillingAccountStatus table and its nine columns, as an ordered array and as one
 * constant each.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountStatus
   {
		public const string TableName = @"BillingAccountStatus";
		/// <summary>
		/// Index 0 is GUID1 and index 1 is GUID. Code that assumes Fields[0] is GUID, as it is in
		/// most of these lists, picks the wrong column here.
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
