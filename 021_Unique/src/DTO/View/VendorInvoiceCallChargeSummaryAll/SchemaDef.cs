/*
 * Lists the VendorInvoiceCallChargeSummaryAll view name and its twelve column names as
 * compile-time constants. SchemaName returns them, and the column attributes on DTOBasic repeat
 * the same text.
 */
using Unique.Lib.NPoco;


namespace Unique.DTO.View.VendorInvoiceCallChargeSummaryAll
{
	public class SchemaDef
	{
		/// <summary>
		/// This value is also the prefix SchemaName adds when asked for a table-qualified name.
		/// </summary>
		public const string TableOrViewName = "VendorInvoiceCallChargeSummaryAll";
		public const string FdGUID = "GUID";		
		public const string FdInvoiceNumber = "Invoice_Number";		
		public const string FdInvoiceDate = "Invoice_Date";		
		public const string FdVendorName = "Vendor_Name";		
		public const string FdDirectoryNumber = "Directory_Number";		
		public const string FdCommercialNumber = "Commercial_Number";		
		public const string FdTotalCost = "Total_Cost";		
		public const string FdForeignCurrencyTotalCost = "Foreign_Currency_Total_Cost";		
		public const string FdTotalRecords = "Total_Records";		
		public const string FdSite = "Site";		
		public const string FdBillingAccountGUID = "BillingAccountGUID";		
		public const string FdSiteGUID = "SiteGUID";		
	}
}
