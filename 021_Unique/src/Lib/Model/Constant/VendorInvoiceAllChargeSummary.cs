/*
 * Declares the VendorInvoiceAllChargeSummary name and 17 field names, as Field consts equal to
 * their identifiers and in order in Fields; it has no plain GUID name, and its eight cost names
 * come as US_ and Foreign_ pairs for call record, recurring, one-time and total cost.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorInvoiceAllChargeSummary
    {
        public const string TableName = "VendorInvoiceAllChargeSummary";

        /// <summary>
        /// Fields[0] to [8] are the vendor, account, invoice and billing-period names; the cost
        /// pairs follow with US_ first, so US_Call_Record_Cost is Fields[9] and Foreign_Total_Cost
        /// closes the array at Fields[16].
        /// </summary>
        public static readonly string[] Fields =
        {
            Field.Vendor_Name,
            Field.Account_Number,
            Field.VendorInvoiceGUID,
            Field.Invoice_Number,
            Field.Invoice_Date,
            Field.Bill_From_Date,
            Field.Bill_To_Date,
            Field.Fiscal_Year,
            Field.Billing_Month,
            Field.US_Call_Record_Cost,
            Field.Foreign_Call_Record_Cost,
            Field.US_Recurring_Cost,
            Field.Foreign_Recurring_Cost,
            Field.US_One_Time_Cost,
            Field.Foreign_One_Time_Cost,
            Field.US_Total_Cost,
            Field.Foreign_Total_Cost
        };

        public static class Field
        {
            public const string Vendor_Name = "Vendor_Name";
            public const string Account_Number = "Account_Number";
            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            public const string Invoice_Number = "Invoice_Number";
            public const string Invoice_Date = "Invoice_Date";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Fiscal_Year = "Fiscal_Year";
            public const string Billing_Month = "Billing_Month";
            public const string US_Call_Record_Cost = "US_Call_Record_Cost";
            public const string Foreign_Call_Record_Cost = "Foreign_Call_Record_Cost";
            public const string US_Recurring_Cost = "US_Recurring_Cost";
            public const string Foreign_Recurring_Cost = "Foreign_Recurring_Cost";
            public const string US_One_Time_Cost = "US_One_Time_Cost";
            public const string Foreign_One_Time_Cost = "Foreign_One_Time_Cost";
            /// <summary>
            /// The total pair is listed after its parts, but nothing in this class adds the parts
            /// together.
            /// </summary>
            public const string US_Total_Cost = "US_Total_Cost";
            public const string Foreign_Total_Cost = "Foreign_Total_Cost";
        }
    }
}
