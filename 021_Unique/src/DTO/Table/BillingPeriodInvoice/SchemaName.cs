/*
 * Returns the BillingPeriodInvoice table name and each of its column names as strings, optionally
 * qualified with the table name for SQL where several tables meet in one statement. Every column
 * method follows the same pattern: it starts from the bare column text and, when includeTableName
 * is true, prepends the table name and a dot. The texts match the constants in SchemaDef one for
 * one, so both files must change together. Nothing is cached or shared between calls, so the
 * methods can be called in any order and on any instance.
 */
namespace Unique.DTO.Table.BillingPeriodInvoice
{
	/// <summary>
	/// All members are instance methods and the class has no fields, so any new SchemaName() gives
	/// the same results. A caller must still create an instance, unlike SchemaDef, whose constants
	/// are read through the type.
	/// </summary>
	public class SchemaName
	{
	/// <summary>
	/// Returns the bare table name with no schema prefix or brackets. The column methods below
	/// repeat this literal as their prefix rather than calling this method.
	/// </summary>
	public	string  TableOrViewName()
		{
			return  "BillingPeriodInvoice";
		}

		/// <summary>
		/// The default false gives the bare column text for select lists, inserts or parameter
		/// maps. Pass true where the column must be told apart from a same-named column of another
		/// table; for example, FnGUID(true) returns "BillingPeriodInvoice.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
		    var result = "GUID";

		    // The prefix is plain text joined by a dot, with no quoting or brackets added, so the
		    // result is usable only where the database accepts the names as they stand.
		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// BillingRunGUID, VendorGUID and CurrencyExchangeRateMainGUID keep their text without
		/// underscores, so the qualified form is e.g. "BillingPeriodInvoice.BillingRunGUID".
		/// </summary>
		public string FnBillingRunGUID(bool includeTableName = false)
		{
		    var result = "BillingRunGUID";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnVendorGUID(bool includeTableName = false)
		{
		    var result = "VendorGUID";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// Method names drop the underscores of the column text: FnVendorName() returns
		/// "Vendor_Name", and FnVendorName(true) returns "BillingPeriodInvoice.Vendor_Name".
		/// </summary>
		public string FnVendorName(bool includeTableName = false)
		{
		    var result = "Vendor_Name";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnInvoiceNumber(bool includeTableName = false)
		{
		    var result = "Invoice_Number";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// Date columns such as this one and Payment_Due_Date return only the name; the qualified
		/// form here is "BillingPeriodInvoice.Invoice_Date".
		/// </summary>
		public string FnInvoiceDate(bool includeTableName = false)
		{
		    var result = "Invoice_Date";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnDiscrepancyTransferAmount(bool includeTableName = false)
		{
		    var result = "Discrepancy_Transfer_Amount";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// Foreign-currency amounts are separate columns next to their plain counterparts.
		/// Qualified, this one gives
		/// "BillingPeriodInvoice.Foreign_Currency_Discrepancy_Transfer_Amount".
		/// </summary>
		public string FnForeignCurrencyDiscrepancyTransferAmount(bool includeTableName = false)
		{
		    var result = "Foreign_Currency_Discrepancy_Transfer_Amount";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnPaymentDueDate(bool includeTableName = false)
		{
		    var result = "Payment_Due_Date";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnCustomerNumber(bool includeTableName = false)
		{
		    var result = "Customer_Number";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnCurrencyExchangeRateMainGUID(bool includeTableName = false)
		{
		    var result = "CurrencyExchangeRateMainGUID";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnBillingCurrency(bool includeTableName = false)
		{
		    var result = "Billing_Currency";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// Pairs with FnForeignCurrencyTotalInvoiceAmount below. Each returns only its own column
		/// name and does nothing to link the two amounts.
		/// </summary>
		public string FnTotalInvoiceAmount(bool includeTableName = false)
		{
		    var result = "Total_Invoice_Amount";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnForeignCurrencyTotalInvoiceAmount(bool includeTableName = false)
		{
		    var result = "Foreign_Currency_Total_Invoice_Amount";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// Numbered Information columns run from 1 to 15. No method takes the index as a parameter,
		/// so a caller that picks a slot at run time must choose among these methods itself.
		/// </summary>
		public string FnMiscellaneousInvoiceInformation1(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_1";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation2(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_2";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation3(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_3";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation4(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_4";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation5(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_5";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation6(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_6";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation7(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_7";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation8(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_8";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation9(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_9";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation10(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_10";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation11(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_11";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation12(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_12";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation13(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_13";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceInformation14(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_14";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// Last Information slot. A 16th column would need a new method here and a new constant in
		/// SchemaDef.
		/// </summary>
		public string FnMiscellaneousInvoiceInformation15(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Information_15";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// State slots run from 1 to 10; for example, FnMiscellaneousInvoiceState3(true) returns
		/// "BillingPeriodInvoice.Miscellaneous_Invoice_State_3".
		/// </summary>
		public string FnMiscellaneousInvoiceState1(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_State_1";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceState2(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_State_2";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceState3(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_State_3";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceState4(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_State_4";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceState5(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_State_5";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceState6(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_State_6";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceState7(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_State_7";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceState8(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_State_8";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceState9(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_State_9";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// Last State slot. State stops at 10, while Information goes to 15 and Date to 5.
		/// </summary>
		public string FnMiscellaneousInvoiceState10(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_State_10";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// Date slots run from 1 to 5 and follow the same pattern. The returned text says nothing
		/// about the column's data type.
		/// </summary>
		public string FnMiscellaneousInvoiceDate1(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Date_1";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceDate2(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Date_2";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceDate3(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Date_3";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceDate4(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Date_4";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		public string FnMiscellaneousInvoiceDate5(bool includeTableName = false)
		{
		    var result = "Miscellaneous_Invoice_Date_5";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  

		/// <summary>
		/// Last column method; its text matches SchemaDef.FdInvoiceNotes. A column added to the
		/// table needs a matching method here.
		/// </summary>
		public string FnInvoiceNotes(bool includeTableName = false)
		{
		    var result = "Invoice_Notes";

		    if (includeTableName) result = "BillingPeriodInvoice." + result;

		    return result;
		}  
	}
}
