/*
 * Holds the VendorMediaImportProject table name and its column names as compile-time constants, so
 * queries can refer to the columns without retyping the string literals.
 */
namespace Unique.DTO.Table.VendorMediaImportProject
{
    public class SchemaDef
    {
        public const string TableOrViewName = "VendorMediaImportProject";

        public const string FdGUID = "GUID";
        public const string FdVendorGUID = "VendorGUID";
        public const string FdImportName = "Import_Name";
        public const string FdExchangeRateGUID = "ExchangeRateGUID";
        public const string FdMonth = "Month";
        public const string FdFiscalYear = "Fiscal_Year";
        public const string FdDefaultInstallDate = "Default_Install_Date";
    }
}
