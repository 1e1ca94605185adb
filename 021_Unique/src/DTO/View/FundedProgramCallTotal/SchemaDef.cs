/*
 * Keeps the name of the FundedProgramCallTotal view and each of its fourteen columns as string
 * constants, so query code can name a column through a field instead of repeating the literal. The
 * class has no methods and no state.
 */
using Unique.CoreBase.DTO; using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.FundedProgramCallTotal
{
    public class SchemaDef
    {
        /// <summary>
        /// Const values are copied into calling code when that code compiles, so a changed name
        /// reaches another assembly only after that assembly is rebuilt.
        /// </summary>
        public const               string TableOrViewName                     = "FundedProgramCallTotal"                        ;
        public const               string FdGUID                              = "GUID"                                          ;
        public const               string FdVendorName                        = "Vendor_Name"                                   ;
        public const               string FdAccountNumber                     = "Account_Number"                                ;
        /// <summary>
        /// Each value must match the view's column name exactly. BillingAccountGUID has no
        /// underscore while most names do, so the column names cannot be rebuilt mechanically from
        /// the constant identifiers.
        /// </summary>
        public const               string FdBillingAccountGUID                = "BillingAccountGUID"                            ;
        public const               string FdPendingAccountCharges             = "Pending_Account_Charges"                       ;
        public const               string FdPendingAccountForeignCurrencyCharges = "Pending_Account_Foreign_Currency_Charges"       ;
        public const               string FdFundsCenter                       = "Funds_Center"                                  ;
        public const               string FdFund                              = "Fund"                                          ;
        public const               string FdFunctionalArea                    = "Functional_Area"                               ;
        public const               string FdFundedProgram                     = "Funded_Program"                                ;
        public const               string FdAdditionalFundInformation         = "Additional_Fund_Information"                   ;
        public const               string FdAvailableAllotment                = "Available_Allotment"                           ;
        public const               string FdPendingFundedProgramCharges       = "Pending_Funded_Program_Charges"                ;
        public const               string FdRemainingBalance                  = "Remaining_Balance"                             ;
    }
}
