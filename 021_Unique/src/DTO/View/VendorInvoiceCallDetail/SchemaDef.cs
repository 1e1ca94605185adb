/*
 * Names the VendorInvoiceCallDetail view and its twenty-six columns as compile-time constants.
 * SchemaName reads them, and the attributes on DTOBasic repeat the same text. Because they are
 * const, assemblies that use them build the values in and need rebuilding when one changes.
 */
using Unique.Lib.NPoco;


namespace Unique.DTO.View.VendorInvoiceCallDetail
{
	public class SchemaDef
	{
		public const string TableOrViewName = "VendorInvoiceCallDetail";
		public const string FdGUID = "GUID";		
		public const string FdInvoiceNumber = "Invoice_Number";		
		public const string FdInvoiceDate = "Invoice_Date";		
		public const string FdVendorName = "Vendor_Name";		
		public const string FdCustomerNumber = "Customer_Number";		
		public const string FdCallDate = "Call_Date";		
		public const string FdCallType = "Call_Type";		
		public const string FdExtension = "Extension";		
		public const string FdCommercialNumber = "Commercial_Number";		
		public const string FdCalledNumber = "Called_Number";		
		public const string FdCost = "Cost";		
		public const string FdForeignCurrency = "Foreign_Currency";		
		public const string FdMinutes = "Minutes";		
		public const string FdCity = "City";		
		public const string FdState = "State";		
		public const string FdCountry = "Country";		
		public const string FdFileName = "File_Name";		
		public const string FdAccountNumber = "Account_Number";		
		public const string FdOrganizationName = "Organization_Name";		
		public const string FdBillFromDate = "Bill_From_Date";		
		public const string FdBillToDate = "Bill_To_Date";		
		public const string FdFundedProgram = "Funded_Program";		
		public const string FdFundsCenter = "Funds_Center";		
		/// <summary>
		/// Fund and Funds_Center are separate columns that differ only by a suffix, so choose the
		/// constant by its exact text.
		/// </summary>
		public const string FdFund = "Fund";		
		public const string FdFunctionalArea = "Functional_Area";		
		public const string FdAdditionalFundInformation = "Additional_Fund_Information";		
	}
}
