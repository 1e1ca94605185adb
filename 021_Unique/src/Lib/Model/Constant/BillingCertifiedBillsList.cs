/*
 * Names the BillingCertifiedBillsList table and its 13 columns, as an ordered array and as one
 * constant per column.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingCertifiedBillsList
   {
		public const string TableName = @"BillingCertifiedBillsList";
		/// <summary>
		/// Two spellings differ from the neighbouring classes. The last entry is
		/// BillingAccountGuid, not the BillingAccountGUID used elsewhere. The note column is
		/// Certified_Note, where BillingCertifiedBill has Certification_Notes. Any case-sensitive
		/// name match needs these exact strings.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"BillingCyclePlanGUID", @"Account_Number", @"SubscriberGUID", @"Subscriber", @"First_Name", @"Last_Name", @"Fiscal_Year", @"From_Date", @"To_Date", @"Certified_Date", @"Certified_Note", @"BillingAccountGuid"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string BillingCyclePlanGUID = @"BillingCyclePlanGUID";	
			public const string Account_Number = @"Account_Number";	
			public const string SubscriberGUID = @"SubscriberGUID";	
			public const string Subscriber = @"Subscriber";	
			public const string First_Name = @"First_Name";	
			public const string Last_Name = @"Last_Name";	
			public const string Fiscal_Year = @"Fiscal_Year";	
			public const string From_Date = @"From_Date";	
			public const string To_Date = @"To_Date";	
			public const string Certified_Date = @"Certified_Date";	
			public const string Certified_Note = @"Certified_Note";	
			public const string BillingAccountGuid = @"BillingAccountGuid";
	   }
   }
}
