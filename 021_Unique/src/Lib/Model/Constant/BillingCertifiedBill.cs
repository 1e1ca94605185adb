/*
 * Names the BillingCertifiedBills table and its four columns, as an array and as constants.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCertifiedBill
   {
		/// <summary>
		/// The table name ends in Bills although the class name does not, so queries need to be
		/// built from TableName rather than from the class name.
		/// </summary>
		public const string TableName = @"BillingCertifiedBills";
		public static readonly string[] Fields = new string[]{@"GUID", @"SubscriberGUID", @"Certified_Date", @"Certification_Notes"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string SubscriberGUID = @"SubscriberGUID";	
			public const string Certified_Date = @"Certified_Date";	
			public const string Certification_Notes = @"Certification_Notes";
	   }
   }
}
