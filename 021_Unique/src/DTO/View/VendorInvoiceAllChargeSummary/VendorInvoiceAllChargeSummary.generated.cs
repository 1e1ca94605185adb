/*
 * Exposes the VendorInvoiceAllChargeSummary view name and its seventeen column names as
 * compile-time constants, usable where a method call is not allowed, such as attribute arguments
 * or switch labels. Being const, each value is copied into every assembly that reads it at build
 * time, so changing one means rebuilding those callers. The strings must stay identical to the
 * literals in SchemaName.
 */
#region

using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

#endregion

// ReSharper disable once CheckNamespace

namespace Unique.DTO.View.VendorInvoiceAllChargeSummary {
    public class SchemaDef {
        /// <summary>
        /// No qualified form exists here; join this name and a column constant with a dot, or call
        /// SchemaName with true.
        /// </summary>
        public const string TableOrViewName = "VendorInvoiceAllChargeSummary";
        public const string FdVendorName = "Vendor_Name";
        public const string FdAccountNumber = "Account_Number";
        public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdInvoiceDate = "Invoice_Date";
        public const string FdBillFromDate = "Bill_From_Date";
        public const string FdBillToDate = "Bill_To_Date";
        public const string FdFiscalYear = "Fiscal_Year";
        public const string FdBillingMonth = "Billing_Month";
        public const string FdUSCallRecordCost = "US_Call_Record_Cost";
        public const string FdForeignCallRecordCost = "Foreign_Call_Record_Cost";
        public const string FdUSRecurringCost = "US_Recurring_Cost";
        public const string FdForeignRecurringCost = "Foreign_Recurring_Cost";
        public const string FdUSOneTimeCost = "US_One_Time_Cost";
        public const string FdForeignOneTimeCost = "Foreign_One_Time_Cost";
        public const string FdUSTotalCost = "US_Total_Cost";
        public const string FdForeignTotalCost = "Foreign_Total_Cost";
    }
}
