/*
 * Exposes the FiscalYearMenuList view name and its seven column names as string constants, each
 * equal to the column attribute on the matching DTOBasic property. Being const, they are inlined
 * into callers at compile time.
 */
namespace Unique.DTO.View.FiscalYearMenuList {
    public class SchemaDef {
        public const string TableOrViewName = "FiscalYearMenuList";

        public const string FdGUID = "GUID";
        public const string FdFiscalYearName = "Fiscal_Year_Name";
        public const string FdFiscalYearStartDate = "Fiscal_Year_Start_Date";
        public const string FdFiscalYearEndDate = "Fiscal_Year_End_Date";
        public const string FdDefaultAccount = "Default_Account";
        public const string FdTotalAccounts = "Total_Accounts";
        public const string FdTotalBillingPeriods = "Total_Billing_Periods";
        
    }
}
