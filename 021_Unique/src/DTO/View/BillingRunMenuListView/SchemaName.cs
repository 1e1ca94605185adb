/*
 * Produces the view name and the column names of BillingRunMenuListView as strings. Each Fn method
 * starts from its bare column name and prepends BillingRunMenuListView and a dot only when
 * includeTableName is true; otherwise it returns the bare name. Nothing is cached or validated,
 * and each call with true builds a new concatenation. The strings duplicate the constants in
 * SchemaDef, so the two classes must change together.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BillingRunMenuListView
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            // Returns the same literal that each Fn method embeds. None of those methods call this
            // one, so renaming the view means editing every method.
            return "BillingRunMenuListView";
        }

        /// <summary>
        /// For example, FnGUID() returns GUID and FnGUID(true) returns BillingRunMenuListView.GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var columnName = "GUID";
            // The parameter defaults to false, so omitting it gives the unqualified name.
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            // Only one of the two strings is returned. The variable is overwritten rather than
            // built up, so the prefix is never added twice.
            return columnName;
        }

        /// <summary>
        /// For example, FnCreationDate(true) yields BillingRunMenuListView.Creation_Date.
        /// </summary>
        public string FnCreationDate(bool includeTableName = false)
        {
            var columnName = "Creation_Date";
            // The prefix is the view name itself, not an alias, so in SQL it resolves only where
            // the view is referenced under that name and not under an alias.
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingRunType(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Type";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        /// <summary>
        /// Billing_Start_Date is also a column of BillingRunInsufficientFundsDetails, so the
        /// qualified form keeps the name unambiguous where both views meet.
        /// </summary>
        public string FnBillingStartDate(bool includeTableName = false)
        {
            var columnName = "Billing_Start_Date";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingEndDate(bool includeTableName = false)
        {
            var columnName = "Billing_End_Date";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        /// <summary>
        /// Like every method here, this returns a name only; callers get no type information from
        /// these methods.
        /// </summary>
        public string FnFiscalYearName(bool includeTableName = false)
        {
            var columnName = "Fiscal_Year_Name";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnInvoiceNumber(bool includeTableName = false)
        {
            var columnName = "Invoice_Number";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        /// <summary>
        /// Vendor_Name is also a column of BillingRunCostTransferInvoices, so passing true keeps
        /// the name unambiguous when both views appear in one query.
        /// </summary>
        public string FnVendorName(bool includeTableName = false)
        {
            var columnName = "Vendor_Name";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnCompletionDate(bool includeTableName = false)
        {
            var columnName = "Completion_Date";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnCommitDate(bool includeTableName = false)
        {
            var columnName = "Commit_Date";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnReleaseDate(bool includeTableName = false)
        {
            var columnName = "Release_Date";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnAvailableDate(bool includeTableName = false)
        {
            var columnName = "Available_Date";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnEffectiveDateForExchangeRate(bool includeTableName = false)
        {
            // This is the longest name here. The qualified result is
            // BillingRunMenuListView.Effective_Date_For_Exchange_Rate, with no length or quoting
            // handling.
            var columnName = "Effective_Date_For_Exchange_Rate";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnExchangeRateAppliedDate(bool includeTableName = false)
        {
            var columnName = "Exchange_Rate_Applied_Date";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        /// <summary>
        /// This returns only the column name. Whether the stored value is null, true or false is
        /// handled by DTOBasic, not here.
        /// </summary>
        public string FnBillToDefaultAccount(bool includeTableName = false)
        {
            var columnName = "Bill_To_Default_Account";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingRunHasErrors(bool includeTableName = false)
        {
            // Unlike most names in this class, this one has no underscores, and its qualified form
            // is BillingRunMenuListView.BillingRunHasErrors.
            var columnName = "BillingRunHasErrors";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        /// <summary>
        /// This is the first of ten methods for Billing_Run_Misc_1 through Billing_Run_Misc_10,
        /// which differ only in the trailing number.
        /// </summary>
        public string FnBillingRunMisc1(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Misc_1";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingRunMisc2(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Misc_2";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingRunMisc3(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Misc_3";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingRunMisc4(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Misc_4";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingRunMisc5(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Misc_5";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingRunMisc6(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Misc_6";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingRunMisc7(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Misc_7";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingRunMisc8(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Misc_8";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        public string FnBillingRunMisc9(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Misc_9";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        /// <summary>
        /// The suffix has two digits, so the name Billing_Run_Misc_10 also starts with
        /// Billing_Run_Misc_1, and a prefix test for the first slot matches this one too.
        /// </summary>
        public string FnBillingRunMisc10(bool includeTableName = false)
        {
            var columnName = "Billing_Run_Misc_10";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }

        /// <summary>
        /// Follows the same pattern as the others, giving
        /// BillingRunMenuListView.Global_Report_Process_Date when qualified.
        /// </summary>
        public string FnGlobalReportProcessDate(bool includeTableName = false)
        {
            var columnName = "Global_Report_Process_Date";
            if (includeTableName)
                columnName = "BillingRunMenuListView." + columnName;
            return columnName;
        }
    }
}
