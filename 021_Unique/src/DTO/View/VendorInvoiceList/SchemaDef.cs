/*
 * Holds the view name and each column name of VendorInvoiceList as compile-time string constants,
 * so other code can refer to columns by a named member instead of a literal. Nothing here runs:
 * every member is a const reached through the type name, and the same strings appear again as
 * return values in the SchemaName class of this namespace, which can also add a view-name prefix.
 */
namespace Unique.DTO.View.VendorInvoiceList
{
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// The class keeps no instance state; since every member is const, callers write
    /// SchemaDef.FdInvoiceNumber rather than creating an instance.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This matches the prefix that SchemaName puts before qualified columns, but the two
        /// strings are written separately, so renaming the view means changing both.
        /// </summary>
        public const string TableOrViewName = "VendorInvoiceList";
        /// <summary>
        /// Each Fd constant holds the column name exactly as spelled in the view, with underscores,
        /// while the constant name drops them; for example FdBillingRunEffectiveDateforExchangeRate
        /// holds Billing_Run_Effective_Date_for_Exchange_Rate.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdVendorName = "Vendor_Name";
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdInvoiceDate = "Invoice_Date";
        public const string FdPaymentDueDate = "Payment_Due_Date";
        public const string FdCustomerNumber = "Customer_Number";
        public const string FdBillingCurrency = "Billing_Currency";
        public const string FdTotalInvoiceAmount = "Total_Invoice_Amount";
        public const string FdForeignCurrencyTotalInvoiceAmount = "Foreign_Currency_Total_Invoice_Amount";
        public const string FdBillingRunCreationDate = "Billing_Run_Creation_Date";
        public const string FdBillingRunEffectiveDateforExchangeRate = "Billing_Run_Effective_Date_for_Exchange_Rate";
        public const string FdBillingRunReleaseDate = "Billing_Run_Release_Date";
        /// <summary>
        /// The miscellaneous columns are three numbered series: ten information columns, ten state
        /// columns, then five date columns. Each number is its own constant, so no name here can be
        /// looked up by index.
        /// </summary>
        public const string FdMiscellaneousInvoiceInformation1 = "Miscellaneous_Invoice_Information_1";
        public const string FdMiscellaneousInvoiceInformation2 = "Miscellaneous_Invoice_Information_2";
        public const string FdMiscellaneousInvoiceInformation3 = "Miscellaneous_Invoice_Information_3";
        public const string FdMiscellaneousInvoiceInformation4 = "Miscellaneous_Invoice_Information_4";
        public const string FdMiscellaneousInvoiceInformation5 = "Miscellaneous_Invoice_Information_5";
        public const string FdMiscellaneousInvoiceInformation6 = "Miscellaneous_Invoice_Information_6";
        public const string FdMiscellaneousInvoiceInformation7 = "Miscellaneous_Invoice_Information_7";
        public const string FdMiscellaneousInvoiceInformation8 = "Miscellaneous_Invoice_Information_8";
        public const string FdMiscellaneousInvoiceInformation9 = "Miscellaneous_Invoice_Information_9";
        public const string FdMiscellaneousInvoiceInformation10 = "Miscellaneous_Invoice_Information_10";
        public const string FdMiscellaneousInvoiceState1 = "Miscellaneous_Invoice_State_1";
        public const string FdMiscellaneousInvoiceState2 = "Miscellaneous_Invoice_State_2";
        public const string FdMiscellaneousInvoiceState3 = "Miscellaneous_Invoice_State_3";
        public const string FdMiscellaneousInvoiceState4 = "Miscellaneous_Invoice_State_4";
        public const string FdMiscellaneousInvoiceState5 = "Miscellaneous_Invoice_State_5";
        public const string FdMiscellaneousInvoiceState6 = "Miscellaneous_Invoice_State_6";
        public const string FdMiscellaneousInvoiceState7 = "Miscellaneous_Invoice_State_7";
        public const string FdMiscellaneousInvoiceState8 = "Miscellaneous_Invoice_State_8";
        public const string FdMiscellaneousInvoiceState9 = "Miscellaneous_Invoice_State_9";
        public const string FdMiscellaneousInvoiceState10 = "Miscellaneous_Invoice_State_10";
        public const string FdMiscellaneousInvoiceDate1 = "Miscellaneous_Invoice_Date_1";
        public const string FdMiscellaneousInvoiceDate2 = "Miscellaneous_Invoice_Date_2";
        public const string FdMiscellaneousInvoiceDate3 = "Miscellaneous_Invoice_Date_3";
        public const string FdMiscellaneousInvoiceDate4 = "Miscellaneous_Invoice_Date_4";
        public const string FdMiscellaneousInvoiceDate5 = "Miscellaneous_Invoice_Date_5";
        /// <summary>
        /// Invoice_Notes is the last column listed; SchemaName.FnInvoiceNotes returns the same
        /// string.
        /// </summary>
        public const string FdInvoiceNotes = "Invoice_Notes";
    } // End Schema
}// End Namespace
