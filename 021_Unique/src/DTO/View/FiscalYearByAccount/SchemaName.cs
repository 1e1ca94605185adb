/*
 * Returns the FiscalYearByAccount view name and its column names from instance methods that keep
 * no state. Each column method can put the view name and a dot in front of the column name.
 */
using System;

namespace Unique.DTO.View.FiscalYearByAccount
{ 
    public class SchemaName {

        /// <summary>
        /// Get Table Or View Name
        /// </summary>
        public string TableOrViewName()
        {
            return "FiscalYearByAccount";
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string cName = "BillingAccountGUID";

            // With includeTableName true the result is "FiscalYearByAccount.BillingAccountGUID";
            // with the default false it is "BillingAccountGUID".
            if (includeTableName) {
                cName = "FiscalYearByAccount." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFiscalYear(bool includeTableName = false)
        {
            string cName = "Fiscal_Year";

            // FnFiscalYear(true) gives "FiscalYearByAccount.Fiscal_Year".
            if (includeTableName) {
                cName = "FiscalYearByAccount." + cName;
            }

            return cName;
        }
    }
}
