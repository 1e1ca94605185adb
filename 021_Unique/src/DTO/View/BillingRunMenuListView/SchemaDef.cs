/*
 * Lists the view name and its 27 column names as const strings, in the same order as the DTOBasic
 * properties, so callers can use the exact spellings without retyping them.
 */
namespace Unique.DTO.View.BillingRunMenuListView
{
	public class SchemaDef
	{
		/// <summary>
		/// This is the unqualified view name. A caller that wants a qualified column must join it
		/// to a field constant with a dot, as SchemaName does.
		/// </summary>
		public const string TableOrViewName = "BillingRunMenuListView";
		public const string FdGUID = "GUID";
		public const string FdCreationDate = "Creation_Date";
		public const string FdBillingRunType = "Billing_Run_Type";
		public const string FdBillingStartDate = "Billing_Start_Date";
		public const string FdBillingEndDate = "Billing_End_Date";
		public const string FdFiscalYearName = "Fiscal_Year_Name";
		public const string FdInvoiceNumber = "Invoice_Number";
		public const string FdVendorName = "Vendor_Name";
		public const string FdCompletionDate = "Completion_Date";
		public const string FdCommitDate = "Commit_Date";
		public const string FdReleaseDate = "Release_Date";
		public const string FdAvailableDate = "Available_Date";
		public const string FdEffectiveDateForExchangeRate = "Effective_Date_For_Exchange_Rate";
		public const string FdExchangeRateAppliedDate = "Exchange_Rate_Applied_Date";
		public const string FdBillToDefaultAccount = "Bill_To_Default_Account";
		/// <summary>
		/// Apart from GUID, this is the only column name here without underscores. It matches the
		/// DTO attribute spelling exactly, and queries written by hand must keep that spelling.
		/// </summary>
		public const string FdBillingRunHasErrors = "BillingRunHasErrors";
		public const string FdBillingRunMisc1 = "Billing_Run_Misc_1";
		public const string FdBillingRunMisc2 = "Billing_Run_Misc_2";
		public const string FdBillingRunMisc3 = "Billing_Run_Misc_3";
		public const string FdBillingRunMisc4 = "Billing_Run_Misc_4";
		public const string FdBillingRunMisc5 = "Billing_Run_Misc_5";
		public const string FdBillingRunMisc6 = "Billing_Run_Misc_6";
		public const string FdBillingRunMisc7 = "Billing_Run_Misc_7";
		public const string FdBillingRunMisc8 = "Billing_Run_Misc_8";
		public const string FdBillingRunMisc9 = "Billing_Run_Misc_9";
		public const string FdBillingRunMisc10 = "Billing_Run_Misc_10";
		public const string FdGlobalReportProcessDate = "Global_Report_Process_Date";
	}
}
