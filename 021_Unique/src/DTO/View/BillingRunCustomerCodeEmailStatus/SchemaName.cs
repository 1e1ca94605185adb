/*
 * Returns the view name and each column name as strings, optionally prefixed with the view name
 * and a dot. The methods are instance members, so callers need a SchemaName object. Each method
 * repeats the view name as a literal instead of calling TableOrViewName, so a rename must touch
 * all of them.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BillingRunCustomerCodeEmailStatus
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingRunCustomerCodeEmailStatus";
        }

        public string FnBillingRunGUID(bool includeTableName = false)
        {
            var columnName = "BillingRunGUID";
            if (includeTableName)
                columnName = "BillingRunCustomerCodeEmailStatus." + columnName;
            return columnName;
        }

        public string FnCustomerCode(bool includeTableName = false)
        {
            var columnName = "Customer_Code";
            // With includeTableName set to true, this returns
            // BillingRunCustomerCodeEmailStatus.Customer_Code, with no quoting or brackets added.
            if (includeTableName)
                columnName = "BillingRunCustomerCodeEmailStatus." + columnName;
            return columnName;
        }

        public string FnActivityDate(bool includeTableName = false)
        {
            var columnName = "Activity_Date";
            if (includeTableName)
                columnName = "BillingRunCustomerCodeEmailStatus." + columnName;
            return columnName;
        }

        public string FnLogMessage(bool includeTableName = false)
        {
            var columnName = "Log_Message";
            if (includeTableName)
                columnName = "BillingRunCustomerCodeEmailStatus." + columnName;
            return columnName;
        }
    }
}
