/*
 * Names the fields of an invoice discrepancy record, defined once in Field and listed in
 * declaration order in Fields. Each invoice amount appears twice, once plainly and once as a
 * foreign-currency value. The record links to a billing run and a vendor through GUID fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class DynamicBillingInvoiceDiscrepancy
    {
        /// <summary>
        /// Plural "DynamicBillingInvoiceDiscrepancies", unlike the singular class name.
        /// </summary>
        public const string TableName = "DynamicBillingInvoiceDiscrepancies";

        /// <summary>
        /// Twelve entries, GUID first and VendorGUID last, each read from a Field constant.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.Vendor_Name, 
            Field.Invoice_Number, 
            Field.Invoice_Date, 
            Field.Payment_Due_Date, 
            Field.Customer_Number,
            Field.Total_Invoice_Amount,
            Field.Discrepancy_Transfer_Amount,
            Field.Foreign_Currency_Total_Invoice_Amount,
            Field.Foreign_Currency_Discrepancy_Transfer_Amount,
            Field.BillingRunGUID,
            Field.VendorGUID
        };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string Vendor_Name = "Vendor_Name";
			public const string Invoice_Number = "Invoice_Number";
			public const string Invoice_Date = "Invoice_Date";
			public const string Payment_Due_Date = "Payment_Due_Date";
			public const string Customer_Number = "Customer_Number";
			public const string Total_Invoice_Amount = "Total_Invoice_Amount";
			public const string Discrepancy_Transfer_Amount = "Discrepancy_Transfer_Amount";
			/// <summary>
			/// These two mirror Total_Invoice_Amount and Discrepancy_Transfer_Amount with a
			/// Foreign_Currency_ prefix, so a change to one name in a pair usually calls for a look
			/// at its partner.
			/// </summary>
			public const string Foreign_Currency_Total_Invoice_Amount = "Foreign_Currency_Total_Invoice_Amount";
			public const string Foreign_Currency_Discrepancy_Transfer_Amount = "Foreign_Currency_Discrepancy_Transfer_Amount";
			public const string BillingRunGUID = "BillingRunGUID";
			public const string VendorGUID = "VendorGUID";
        }
    }
}
