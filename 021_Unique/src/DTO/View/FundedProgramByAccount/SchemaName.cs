/*
 * Supplies the FundedProgramByAccount view name and its eleven column names from instance methods
 * that hold no state. Each column method begins with the bare column name. Only when
 * includeTableName is true does it prefix the view name and a dot; the parameter defaults to
 * false, so a call with no argument returns the unqualified name.
 */
using System;

namespace Unique.DTO.View.FundedProgramByAccount
{ 
    public class SchemaName {

        /// <summary>
        /// Get Table Or View Name
        /// </summary>
        public string TableOrViewName()
        {
            // Same text as the class attributes on DTOBasic and SchemaDef.TableOrViewName; a
            // rename has to change all three.
            return "FundedProgramByAccount";
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnGUID(bool includeTableName = false)
        {
            string cName = "GUID";

            // FnGUID(true) returns "FundedProgramByAccount.GUID"; FnGUID() returns "GUID".
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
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

            // The bare result "Funded_Program" keeps the underscore that the DTOBasic property
            // FundedProgram drops.
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnAllotment(bool includeTableName = false)
        {
            string cName = "Allotment";

            // FnAllotment(true) gives "FundedProgramByAccount.Allotment".
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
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

            // Qualified, this reads "FundedProgramByAccount.Available_Allotment"; the prefix is
            // joined with a plain dot and no quoting.
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFundingUpdatedDate(bool includeTableName = false)
        {
            string cName = "Funding_Updated_Date";

            // This column maps to a nullable DateTime on DTOBasic; the name itself is
            // "Funding_Updated_Date".
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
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

            // Where another source in the same SQL statement also has "Account_Number", the
            // qualified form "FundedProgramByAccount.Account_Number" removes the ambiguity.
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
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

            // FnFundsCenter(false) returns "Funds_Center"; true returns
            // "FundedProgramByAccount.Funds_Center".
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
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

            // "Fund" alone, or "FundedProgramByAccount.Fund" when qualified.
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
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

            // Each qualified call builds a new string by concatenation; the unqualified result is
            // the literal.
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
            }

            return cName;
        }

        /// <summary>
        /// Get FN
        /// </summary>
        /// <param name="includeTableName">Boolean</param>
        public string FnFundStatusInformation(bool includeTableName = false)
        {
            string cName = "Fund_Status_Information";

            // FnFundStatusInformation(true) yields
            // "FundedProgramByAccount.Fund_Status_Information".
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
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

            // Last column of the view; qualified, it is
            // "FundedProgramByAccount.Additional_Fund_Information".
            if (includeTableName) {
                cName = "FundedProgramByAccount." + cName;
            }

            return cName;
        }
    }
}
