/*
 * Holds the BillingPeriodInvoice table name and each of its column names as compile-time string
 * constants, so callers can build SQL or map rows without retyping the literals. The same texts
 * are hard-coded again in the SchemaName class of this namespace, so a renamed column must be
 * changed in both places or the two will disagree.
 */
using System.Data.SqlTypes;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.BillingPeriodInvoice
{
	/// <summary>
	/// Has only const members, so every value is read through the type name, e.g.
	/// SchemaDef.FdInvoiceDate, and no instance is needed. Consts are copied into calling
	/// assemblies at compile time, so a changed value reaches callers only after they are rebuilt.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Matches the string that SchemaName.TableOrViewName() returns and the prefix its Fn
		/// methods add.
		/// </summary>
		public const  string TableOrViewName= "BillingPeriodInvoice";
		/// <summary>
		/// Fd names drop the underscores that the column texts keep: FdVendorName holds
		/// "Vendor_Name". Id columns such as FdGUID and FdVendorGUID hold the same text as their
		/// name.
		/// </summary>
		public const  string FdGUID= "GUID";
		public const  string FdBillingRunGUID= "BillingRunGUID";
		public const  string FdVendorGUID= "VendorGUID";
		public const  string FdVendorName= "Vendor_Name";
		public const  string FdInvoiceNumber= "Invoice_Number";
		public const  string FdInvoiceDate= "Invoice_Date";
		/// <summary>
		/// Amount columns come in pairs, one plain and one prefixed Foreign_Currency_, for both the
		/// discrepancy transfer and the invoice total.
		/// </summary>
		public const  string FdDiscrepancyTransferAmount= "Discrepancy_Transfer_Amount";
		public const  string FdForeignCurrencyDiscrepancyTransferAmount= "Foreign_Currency_Discrepancy_Transfer_Amount";
		public const  string FdPaymentDueDate= "Payment_Due_Date";
		public const  string FdCustomerNumber= "Customer_Number";
		public const  string FdCurrencyExchangeRateMainGUID= "CurrencyExchangeRateMainGUID";
		public const  string FdBillingCurrency= "Billing_Currency";
		public const  string FdTotalInvoiceAmount= "Total_Invoice_Amount";
		public const  string FdForeignCurrencyTotalInvoiceAmount= "Foreign_Currency_Total_Invoice_Amount";
		/// <summary>
		/// Generic numbered columns follow: Information 1 to 15, State 1 to 10 and Date 1 to 5. The
		/// number is part of the column text, so slot n maps to a name ending in _n with no zero
		/// padding.
		/// </summary>
		public const  string FdMiscellaneousInvoiceInformation1= "Miscellaneous_Invoice_Information_1";
		public const  string FdMiscellaneousInvoiceInformation2= "Miscellaneous_Invoice_Information_2";
		public const  string FdMiscellaneousInvoiceInformation3= "Miscellaneous_Invoice_Information_3";
		public const  string FdMiscellaneousInvoiceInformation4= "Miscellaneous_Invoice_Information_4";
		public const  string FdMiscellaneousInvoiceInformation5= "Miscellaneous_Invoice_Information_5";
		public const  string FdMiscellaneousInvoiceInformation6= "Miscellaneous_Invoice_Information_6";
		public const  string FdMiscellaneousInvoiceInformation7= "Miscellaneous_Invoice_Information_7";
		public const  string FdMiscellaneousInvoiceInformation8= "Miscellaneous_Invoice_Information_8";
		public const  string FdMiscellaneousInvoiceInformation9= "Miscellaneous_Invoice_Information_9";
		public const  string FdMiscellaneousInvoiceInformation10= "Miscellaneous_Invoice_Information_10";
		public const  string FdMiscellaneousInvoiceInformation11= "Miscellaneous_Invoice_Information_11";
		public const  string FdMiscellaneousInvoiceInformation12= "Miscellaneous_Invoice_Information_12";
		public const  string FdMiscellaneousInvoiceInformation13= "Miscellaneous_Invoice_Information_13";
		public const  string FdMiscellaneousInvoiceInformation14= "Miscellaneous_Invoice_Information_14";
		public const  string FdMiscellaneousInvoiceInformation15= "Miscellaneous_Invoice_Information_15";
		public const  string FdMiscellaneousInvoiceState1= "Miscellaneous_Invoice_State_1";
		public const  string FdMiscellaneousInvoiceState2= "Miscellaneous_Invoice_State_2";
		public const  string FdMiscellaneousInvoiceState3= "Miscellaneous_Invoice_State_3";
		public const  string FdMiscellaneousInvoiceState4= "Miscellaneous_Invoice_State_4";
		public const  string FdMiscellaneousInvoiceState5= "Miscellaneous_Invoice_State_5";
		public const  string FdMiscellaneousInvoiceState6= "Miscellaneous_Invoice_State_6";
		public const  string FdMiscellaneousInvoiceState7= "Miscellaneous_Invoice_State_7";
		public const  string FdMiscellaneousInvoiceState8= "Miscellaneous_Invoice_State_8";
		public const  string FdMiscellaneousInvoiceState9= "Miscellaneous_Invoice_State_9";
		public const  string FdMiscellaneousInvoiceState10= "Miscellaneous_Invoice_State_10";
		public const  string FdMiscellaneousInvoiceDate1= "Miscellaneous_Invoice_Date_1";
		public const  string FdMiscellaneousInvoiceDate2= "Miscellaneous_Invoice_Date_2";
		public const  string FdMiscellaneousInvoiceDate3= "Miscellaneous_Invoice_Date_3";
		public const  string FdMiscellaneousInvoiceDate4= "Miscellaneous_Invoice_Date_4";
		public const  string FdMiscellaneousInvoiceDate5= "Miscellaneous_Invoice_Date_5";
		public const  string FdInvoiceNotes= "Invoice_Notes";
	}
}
