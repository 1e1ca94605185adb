/*
 * Supplies the table name and the 21 column names of BillingAccountFundingList as compile-time
 * strings, so query and mapping code can refer to them without literal text. Fields gives all the
 * column names as one ordered array. The nested Field class gives each name as its own constant,
 * spelled exactly as in the array.
 */
using Unique;

namespace Unique.Lib.Model.Constant
{
   public static class BillingAccountFundingList
   {
		public const string TableName = @"BillingAccountFundingList";
		/// <summary>
		/// The order is positional: Fields[0] is GUID, Fields[6] is Amount_Due and Fields[7] is
		/// Amount_Submitted. Change_Given comes before Net_Payment here, the reverse of
		/// BillingAccountPaymentStatus. readonly fixes only the array reference, so any caller can
		/// still overwrite an element and change the list for every user.
		/// </summary>
		public static readonly string[] Fields = new string[]{@"GUID", @"BillingAccountGUID", @"BilledHistoryGUID", @"UserGUID", @"Invoice_Number", @"Account_Number", @"Amount_Due", @"Amount_Submitted", @"Change_Given", @"Net_Payment", @"Check_Number", @"Check_Status", @"Payment_Location", @"Payment_Type", @"Payment_Method", @"Fiscal_Year", @"Note", @"Subscriber", @"User_Name", @"Received_Date", @"Received_Time"};
	   
	   /// <summary>
	   /// These members are const, so their values are copied into every assembly that uses them,
	   /// and a changed value reaches those assemblies only after they are rebuilt.
	   /// </summary>
	   public static class Field
	   {
			public const string GUID = @"GUID";	
			public const string BillingAccountGUID = @"BillingAccountGUID";	
			public const string BilledHistoryGUID = @"BilledHistoryGUID";	
			public const string UserGUID = @"UserGUID";	
			public const string Invoice_Number = @"Invoice_Number";	
			public const string Account_Number = @"Account_Number";	
			public const string Amount_Due = @"Amount_Due";	
			public const string Amount_Submitted = @"Amount_Submitted";	
			public const string Change_Given = @"Change_Given";	
			public const string Net_Payment = @"Net_Payment";	
			public const string Check_Number = @"Check_Number";	
			public const string Check_Status = @"Check_Status";	
			public const string Payment_Location = @"Payment_Location";	
			public const string Payment_Type = @"Payment_Type";	
			public const string Payment_Method = @"Payment_Method";	
			public const string Fiscal_Year = @"Fiscal_Year";	
			public const string Note = @"Note";	
			public const string Subscriber = @"Subscriber";	
			public const string User_Name = @"User_Name";	
			public const string Received_Date = @"Received_Date";	
			public const string Received_Time = @"Received_Time";
	   }
   }
}
