/*
 * Holds the BillingRunRateSummary view name and five of its column names as compile-time string
 * constants, so code can name these columns without retyping the literals.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BillingRunRateSummary
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingRunRateSummary";
        public const string FdBillingRunGUID = "BillingRunGUID";
        public const string FdBillingCurrency = "Billing_Currency";
        public const string FdExchangeRate = "Exchange_Rate";
        public const string FdTotalAmount = "Total_Amount";
        public const string FdForeignCurrencyTotalAmount = "Foreign_Currency_Total_Amount";
    }
}
