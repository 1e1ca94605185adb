/*
 * Supplies the FundedProgramCallTotal view name and its fourteen column names through instance
 * methods that keep no state, so any instance returns the same strings. Each column method starts
 * from the bare column name and prefixes "FundedProgramCallTotal." only when includeTableName is
 * true; leaving the argument out returns the bare name. These strings match the column attributes
 * on DTOBasic in this namespace, so a column rename has to change both places.
 */
using System;

namespace Unique.DTO.View.FundedProgramCallTotal
{ 
    public class SchemaName {

        /// <summary>
        /// Get Table Or View Name
        /// </summary>
        public string TableOrViewName()
        {
            // Same text as the TableOrView and TableName attributes on DTOBasic.
            return "FundedProgramCallTotal";
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnGUID(bool includeTableName = false)
        {
            string cName = "GUID";

            // FnGUID(true) returns "FundedProgramCallTotal.GUID"; FnGUID() returns "GUID".
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnVendorName(bool includeTableName = false)
        {
            string cName = "Vendor_Name";

            // The bare form is "Vendor_Name", with the underscore that the property VendorName
            // leaves out.
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnAccountNumber(bool includeTableName = false)
        {
            string cName = "Account_Number";

            // Qualified: "FundedProgramCallTotal.Account_Number"; unqualified: "Account_Number".
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string cName = "BillingAccountGUID";

            // This column has no underscore: "BillingAccountGUID", qualified as
            // "FundedProgramCallTotal.BillingAccountGUID".
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnPendingAccountCharges(bool includeTableName = false)
        {
            string cName = "Pending_Account_Charges";

            // FnPendingAccountCharges(false) returns "Pending_Account_Charges", the column behind
            // a decimal? property on DTOBasic.
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnPendingAccountForeignCurrencyCharges(bool includeTableName = false)
        {
            string cName = "Pending_Account_Foreign_Currency_Charges";

            // The longest name here; qualified, it becomes
            // "FundedProgramCallTotal.Pending_Account_Foreign_Currency_Charges", built by plain
            // concatenation.
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFundsCenter(bool includeTableName = false)
        {
            string cName = "Funds_Center";

            // Where another source in the same SQL statement has its own "Funds_Center", the
            // qualified form tells the two apart.
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFund(bool includeTableName = false)
        {
            string cName = "Fund";

            // "Fund" alone, or "FundedProgramCallTotal.Fund" when qualified.
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFunctionalArea(bool includeTableName = false)
        {
            string cName = "Functional_Area";

            // FnFunctionalArea(true) yields "FundedProgramCallTotal.Functional_Area".
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFundedProgram(bool includeTableName = false)
        {
            string cName = "Funded_Program";

            // No quotes or brackets are added around either part of the qualified name, so the
            // view and column names are used exactly as written.
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnAdditionalFundInformation(bool includeTableName = false)
        {
            string cName = "Additional_Fund_Information";

            // Returns "Additional_Fund_Information" unless asked to qualify it.
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnAvailableAllotment(bool includeTableName = false)
        {
            string cName = "Available_Allotment";

            // This column maps to the only non-nullable decimal on DTOBasic; its name is
            // "Available_Allotment".
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnPendingFundedProgramCharges(bool includeTableName = false)
        {
            string cName = "Pending_Funded_Program_Charges";

            // Each qualified call builds a new string; the bare result is the literal itself, e.g.
            // "Pending_Funded_Program_Charges".
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnRemainingBalance(bool includeTableName = false)
        {
            string cName = "Remaining_Balance";

            // Last column of the view: "Remaining_Balance", or
            // "FundedProgramCallTotal.Remaining_Balance" when qualified.
            if (includeTableName) {
                cName = "FundedProgramCallTotal." + cName;
            }

            return cName;
        }
    }
}
