/*
 * Returns the BillingRunRateSummary view name and its five column names, each optionally prefixed
 * with the view name and a dot.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BillingRunRateSummary
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingRunRateSummary";
        }

        public string FnBillingRunGUID(bool includeTableName = false)
        {
            var columnName = "BillingRunGUID";
            // For example, FnBillingRunGUID(true) returns BillingRunRateSummary.BillingRunGUID,
            // and with no argument it returns BillingRunGUID.
            if (includeTableName)
                columnName = "BillingRunRateSummary." + columnName;
            return columnName;
        }

        public string FnBillingCurrency(bool includeTableName = false)
        {
            var columnName = "Billing_Currency";
            if (includeTableName)
                columnName = "BillingRunRateSummary." + columnName;
            return columnName;
        }

        public string FnExchangeRate(bool includeTableName = false)
        {
            // Exchange_Rate and the amount columns come back as names only; their nullable values
            // are handled by DTOBasic.
            var columnName = "Exchange_Rate";
            if (includeTableName)
                columnName = "BillingRunRateSummary." + columnName;
            return columnName;
        }

        public string FnTotalAmount(bool includeTableName = false)
        {
            var columnName = "Total_Amount";
            if (includeTableName)
                columnName = "BillingRunRateSummary." + columnName;
            return columnName;
        }

        public string FnForeignCurrencyTotalAmount(bool includeTableName = false)
        {
            var columnName = "Foreign_Currency_Total_Amount";
            // Foreign_Currency_Total_Amount pairs with Total_Amount by its prefix. Each method
            // hard-codes the view name, so a rename must touch all five Fn methods as well as
            // TableOrViewName.
            if (includeTableName)
                columnName = "BillingRunRateSummary." + columnName;
            return columnName;
        }
    }
}
