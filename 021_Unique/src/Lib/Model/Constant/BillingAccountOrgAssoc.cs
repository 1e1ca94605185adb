/*
 * Names the BillingAccountOrgAssoc table and its three columns as an array and as constants: its
 * own GUID plus the BillingAccountGUID and OrganizationGUID pair.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountOrgAssoc
   {
		public const string TableName = @"BillingAccountOrgAssoc";
		public static readonly string[] Fields = new string[]{@"GUID", @"BillingAccountGUID", @"OrganizationGUID"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string BillingAccountGUID = @"BillingAccountGUID";	
			public const string OrganizationGUID = @"OrganizationGUID";
	   }
   }
}
