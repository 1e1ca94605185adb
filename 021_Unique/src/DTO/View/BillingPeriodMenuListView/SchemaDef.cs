/*
 * Gives the menu-list view's name and four column names in two forms: SchemaDef holds them as
 * plain constants, and SchemaName returns them from instance methods that can prefix the view name
 * for SQL that joins several tables.
 */
namespace Unique.DTO.View.BillingPeriodMenuListView
{
    public class SchemaDef
    {
        public const string TableOrViewName = @"BillingPeriodMenuListView";
        public const string FdGUID = @"GUID";
        public const string FdBillingStartDate = @"Billing_Start_Date";
        public const string FdBillingEndDate = @"Billing_End_Date";
        public const string FdFiscalYearName = @"Fiscal_Year_Name";

    }

    /// <summary>
    /// Has no fields, so any instance returns the same strings; the view name is repeated as a
    /// literal in each method rather than read from TableOrViewName().
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "BillingPeriodMenuListView"; }
        /// <summary>
        /// With includeTableName true this returns "BillingPeriodMenuListView.GUID"; with the
        /// default false it returns "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName=false) 
        {
            string result = "GUID";
            if (includeTableName)
            {
                result = "BillingPeriodMenuListView." + result;
            }

            return result;
        }
        public string FnBillingStartDate(bool includeTableName=false) 
        {
            string result = "Billing_Start_Date";
            if (includeTableName)
            {
                result = "BillingPeriodMenuListView." + result;
            }

            return result;
        }
        public string FnBillingEndDate(bool includeTableName=false) 
        {
            string result = "Billing_End_Date";
            if (includeTableName)
            {
                result = "BillingPeriodMenuListView." + result;
            }

            return result;
        }
        public string FnFiscalYearName(bool includeTableName=false) 
        {
            string result = "Fiscal_Year_Name";
            if (includeTableName)
            {
                result = "BillingPeriodMenuListView." + result;
            }

            return result;
        }

    }
}
