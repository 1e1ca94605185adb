/*
 * Lists the VendorMediaImportList view name and its column names as const strings matching the
 * text in DTOBasic's Column attributes; since consts are inlined, dependent code sees an edit only
 * after rebuilding.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.VendorMediaImportList
{


    public class SchemaDef
    {

        public const string TableOrViewName = "VendorMediaImportList";

        public const string FdGUID = "GUID";

        public const string FdVendorGUID = "VendorGUID";

        public const string FdImportName = "Import_Name";

        public const string FdExchangeRateGUID = "ExchangeRateGUID";

        public const string FdMonth = "Month";

        public const string FdFiscalYear = "Fiscal_Year";

        public const string FdDefaultInstallDate = "Default_Install_Date";

        public const string FdVendorName = "Vendor_Name";

        public const string FdVendorEmailAddress = "Vendor_Email_Address";

    }

}
