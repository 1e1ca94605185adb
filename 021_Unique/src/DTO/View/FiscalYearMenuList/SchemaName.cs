/*
 * Supplies the FiscalYearMenuList view name and its column names through instance methods that
 * hold no state, so any instance returns the same strings. Each column method starts from the bare
 * column name. Only when includeTableName is true does it prefix the view name and a dot; the
 * default false leaves the name unqualified.
 */
using System;

namespace Unique.DTO.View.FiscalYearMenuList
{ 
    public class SchemaName {

        /// <summary>
        /// Get Table Or View Name
        /// </summary>
        public string TableOrViewName()
        {
            // Same string as SchemaDef.TableOrViewName and the view attributes on DTOBasic.
            return "FiscalYearMenuList";
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnGUID(bool includeTableName = false)
        {
            string cName = "GUID";

            // For example, FnGUID(true) yields "FiscalYearMenuList.GUID" and FnGUID() yields
            // "GUID".
            if (includeTableName) {
                cName = "FiscalYearMenuList." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFiscalYearName(bool includeTableName = false)
        {
            string cName = "Fiscal_Year_Name";

            // The bare name keeps its underscores, "Fiscal_Year_Name", unlike the FiscalYearName
            // property on DTOBasic.
            if (includeTableName) {
                cName = "FiscalYearMenuList." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFiscalYearStartDate(bool includeTableName = false)
        {
            string cName = "Fiscal_Year_Start_Date";

            // FnFiscalYearStartDate(true) gives "FiscalYearMenuList.Fiscal_Year_Start_Date".
            if (includeTableName) {
                cName = "FiscalYearMenuList." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFiscalYearEndDate(bool includeTableName = false)
        {
            string cName = "Fiscal_Year_End_Date";

            // Returns "Fiscal_Year_End_Date" unless asked to qualify it.
            if (includeTableName) {
                cName = "FiscalYearMenuList." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnDefaultAccount(bool includeTableName = false)
        {
            string cName = "Default_Account";

            // The prefix is plain concatenation, with no quoting or bracketing of either part.
            if (includeTableName) {
                cName = "FiscalYearMenuList." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnTotalAccounts(bool includeTableName = false)
        {
            string cName = "Total_Accounts";

            // FnTotalAccounts(true) returns "FiscalYearMenuList.Total_Accounts"; false returns
            // "Total_Accounts".
            if (includeTableName) {
                cName = "FiscalYearMenuList." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnTotalBillingPeriods(bool includeTableName = false)
        {
            string cName = "Total_Billing_Periods";

            // Last column of the view; the qualified form is
            // "FiscalYearMenuList.Total_Billing_Periods".
            if (includeTableName) {
                cName = "FiscalYearMenuList." + cName;
            }

            return cName;
        }
    }
}
