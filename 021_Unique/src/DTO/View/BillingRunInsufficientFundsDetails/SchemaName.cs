/*
 * Gives the view name and the seven column names of BillingRunInsufficientFundsDetails as strings.
 * Each method returns the bare column name by default, or the view-qualified form when asked.
 * Every method repeats the view name as its own literal, so renaming the view means editing
 * TableOrViewName and each Fn method alike.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BillingRunInsufficientFundsDetails
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingRunInsufficientFundsDetails";
        }

        public string FnGUID(bool includeTableName = false)
        {
            var columnName = "GUID";
            // The parameter defaults to false, so a call with no argument returns just GUID; with
            // true it returns BillingRunInsufficientFundsDetails.GUID.
            if (includeTableName)
                columnName = "BillingRunInsufficientFundsDetails." + columnName;
            return columnName;
        }

        public string FnCustomerCodeGUID(bool includeTableName = false)
        {
            var columnName = "CustomerCodeGUID";
            if (includeTableName)
                columnName = "BillingRunInsufficientFundsDetails." + columnName;
            return columnName;
        }

        public string FnCustomerCode(bool includeTableName = false)
        {
            var columnName = "Customer_Code";
            if (includeTableName)
                columnName = "BillingRunInsufficientFundsDetails." + columnName;
            return columnName;
        }

        public string FnInsufficientFunds(bool includeTableName = false)
        {
            var columnName = "Insufficient_Funds";
            // The method only prepends the prefix, with no quoting, brackets or alias handling, so
            // the text comes back exactly as spelled here plus the prefix.
            if (includeTableName)
                columnName = "BillingRunInsufficientFundsDetails." + columnName;
            return columnName;
        }

        public string FnBillingPeriodGUID(bool includeTableName = false)
        {
            var columnName = "BillingPeriodGUID";
            if (includeTableName)
                columnName = "BillingRunInsufficientFundsDetails." + columnName;
            return columnName;
        }

        public string FnBillingStartDate(bool includeTableName = false)
        {
            var columnName = "Billing_Start_Date";
            if (includeTableName)
                columnName = "BillingRunInsufficientFundsDetails." + columnName;
            return columnName;
        }

        public string FnBillingEndDate(bool includeTableName = false)
        {
            var columnName = "Billing_End_Date";
            if (includeTableName)
                columnName = "BillingRunInsufficientFundsDetails." + columnName;
            return columnName;
        }
    }
}
