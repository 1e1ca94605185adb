/*
 * Names the BillingAccountSiteAssoc table and its three columns, GUID, BillingAccountGUID and
 * SiteGUID, as an ordered array and as single constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountSiteAssoc
   {
		public const string TableName = @"BillingAccountSiteAssoc";
		public static readonly string[] Fields = new string[]{@"GUID", @"BillingAccountGUID", @"SiteGUID"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string BillingAccountGUID = @"BillingAccountGUID";	
			public const string SiteGUID = @"SiteGUID";
	   }
   }
}
