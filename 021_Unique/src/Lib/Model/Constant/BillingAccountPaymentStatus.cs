/*
 * Names the BillingAccountPaymentStatus table and its 12 columns, as an ordered array and as one
 * constant per column.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountPaymentStatus
   {
		public const string TableName = @"BillingAccountPaymentStatus";
		/// <summary>
		/// FundingGUID is at index 3. The amount columns run Amount_Due, Amount_Submitted,
		/// Net_Payment and Change_Given at indexes 6 to 9. BillingAccountFundingList uses a
		/// different order and puts Change_Given before Net_Payment.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"Account_Number", @"Account_Type", @"FundingGUID", @"Invoice_Number", @"Received_Date", @"Amount_Due", @"Amount_Submitted", @"Net_Payment", @"Change_Given", @"Check_Number", @"Check_Status"};
	   
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string Account_Number = @"Account_Number";	
			public const string Account_Type = @"Account_Type";	
			public const string FundingGUID = @"FundingGUID";	
			public const string Invoice_Number = @"Invoice_Number";	
			public const string Received_Date = @"Received_Date";	
			public const string Amount_Due = @"Amount_Due";	
			public const string Amount_Submitted = @"Amount_Submitted";	
			public const string Net_Payment = @"Net_Payment";	
			public const string Change_Given = @"Change_Given";	
			public const string Check_Number = @"Check_Number";	
			public const string Check_Status = @"Check_Status";
	   }
   }
}
