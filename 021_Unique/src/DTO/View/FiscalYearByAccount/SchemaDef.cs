/*
 * FiscalYearByAccount view and column names as constants, matching DTOBasic's column attributes.
 */
namespace Unique.DTO.View.FiscalYearByAccount {
    public class SchemaDef {
        public const string TableOrViewName = "FiscalYearByAccount";

        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdFiscalYear = "Fiscal_Year";
        
    }
}
