/*
 * Supplies the column names of the VendorInvoiceAllChargeSummary view as strings for callers that
 * build SQL text. Each method holds one hard-coded column literal. When its flag is true, it puts
 * the view name and a dot in front of that literal. The class keeps no fields, so every instance
 * gives the same answers and calls may come in any order. The column literals repeat the constants
 * in SchemaDef, so a renamed view column must be changed in both places.
 */
using Unique.CoreBase;
using Unique.Utilities;


namespace Unique.DTO.View.VendorInvoiceAllChargeSummary
{
    /// <summary>
    /// Holds no state, so one shared instance can serve every caller.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare view name; each method below spells the same name out again as its own
        /// literal instead of calling this, so renaming the view means editing every method.
        /// </summary>
        public string TableOrViewName() { return "VendorInvoiceAllChargeSummary"; }

        /// <summary>
        /// With the default false this returns "Vendor_Name"; passing true returns
        /// "VendorInvoiceAllChargeSummary.Vendor_Name", the form needed when a query joins another
        /// source that has a column of the same name.
        /// </summary>
        public string FnVendorName(bool includeTableName = false)
        {
            var name = "Vendor_Name";

            // Only a prefix is added; neither form is quoted or bracketed, so a caller that needs
            // quoted identifiers must wrap the whole result itself.
            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        /// <summary>
        /// Account_Number, Vendor_Name, Invoice_Number and Invoice_Date also exist in the
        /// call-charge detail view, so SQL joining the two views needs the qualified forms of those
        /// columns to stay unambiguous.
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false)
        {
            var name = "Account_Number";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        /// <summary>
        /// Unlike most columns here, VendorInvoiceGUID has no underscores; each literal must match
        /// the view's spelling exactly.
        /// </summary>
        public string FnVendorInvoiceGUID(bool includeTableName = false)
        {
            var name = "VendorInvoiceGUID";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnInvoiceNumber(bool includeTableName = false)
        {
            var name = "Invoice_Number";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnInvoiceDate(bool includeTableName = false)
        {
            var name = "Invoice_Date";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnBillFromDate(bool includeTableName = false)
        {
            var name = "Bill_From_Date";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnBillToDate(bool includeTableName = false)
        {
            var name = "Bill_To_Date";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnFiscalYear(bool includeTableName = false)
        {
            var name = "Fiscal_Year";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnBillingMonth(bool includeTableName = false)
        {
            var name = "Billing_Month";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        /// <summary>
        /// The cost columns come in US and Foreign pairs for call record, recurring, one-time and
        /// total amounts, and each column has its own method, so a new cost column needs both a
        /// method here and a constant in SchemaDef.
        /// </summary>
        public string FnUSCallRecordCost(bool includeTableName = false)
        {
            var name = "US_Call_Record_Cost";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnForeignCallRecordCost(bool includeTableName = false)
        {
            var name = "Foreign_Call_Record_Cost";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnUSRecurringCost(bool includeTableName = false)
        {
            var name = "US_Recurring_Cost";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnForeignRecurringCost(bool includeTableName = false)
        {
            var name = "Foreign_Recurring_Cost";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnUSOneTimeCost(bool includeTableName = false)
        {
            var name = "US_One_Time_Cost";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnForeignOneTimeCost(bool includeTableName = false)
        {
            var name = "Foreign_One_Time_Cost";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        public string FnUSTotalCost(bool includeTableName = false)
        {
            var name = "US_Total_Cost";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }

        /// <summary>
        /// Last of the seventeen column methods, which line up one for one, in the same order, with
        /// the constants in SchemaDef.
        /// </summary>
        public string FnForeignTotalCost(bool includeTableName = false)
        {
            var name = "Foreign_Total_Cost";

            if (includeTableName)
            {
	            name = "VendorInvoiceAllChargeSummary." + name;
            }

            return name;
        }
    }
}
