/*
 * Gives the FundedProgramByAccount view name and its eleven column names as constants, matching
 * the column attributes on DTOBasic one for one.
 */
namespace Unique.DTO.View.FundedProgramByAccount {
    public class SchemaDef {
        /// <summary>
        /// Const strings are inlined where used, so callers in other assemblies keep an old value
        /// until they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "FundedProgramByAccount";

        public const string FdGUID = "GUID";
        public const string FdFundedProgram = "Funded_Program";
        public const string FdAllotment = "Allotment";
        public const string FdAvailableAllotment = "Available_Allotment";
        public const string FdFundingUpdatedDate = "Funding_Updated_Date";
        public const string FdAccountNumber = "Account_Number";
        public const string FdFundsCenter = "Funds_Center";
        public const string FdFund = "Fund";
        public const string FdFunctionalArea = "Functional_Area";
        public const string FdFundStatusInformation = "Fund_Status_Information";
        public const string FdAdditionalFundInformation = "Additional_Fund_Information";
        
    }
}
