/*
 * Returns the VendorMediaImportList view name and its column names from instance methods,
 * optionally qualified with the view name. The class holds no fields, so every instance gives the
 * same results and one can be shared freely. Each Fn method starts from the bare column text and
 * prepends the view name and a dot only when includeTableName is true, so callers get either form
 * without joining strings themselves.
 */
namespace Unique.DTO.View.VendorMediaImportList
{

    public class SchemaName
    {

        public string TableOrViewName()
        {
            return "VendorMediaImportList";
        }


        /// <summary>
        /// By default the bare name comes back; FnGUID(true) yields "VendorMediaImportList.GUID",
        /// which keeps the column unambiguous next to another source that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            // The prefix is typed out in each method rather than taken from TableOrViewName(), so
            // renaming the view means editing both places.
            if (includeTableName) fieldName = "VendorMediaImportList." + fieldName;
            return fieldName;
        }


        public string FnVendorGUID(bool includeTableName = false)
        {
            var fieldName = "VendorGUID";
            if (includeTableName) fieldName = "VendorMediaImportList." + fieldName;
            return fieldName;
        }


        public string FnImportName(bool includeTableName = false)
        {
            var fieldName = "Import_Name";
            if (includeTableName) fieldName = "VendorMediaImportList." + fieldName;
            return fieldName;
        }


        public string FnExchangeRateGUID(bool includeTableName = false)
        {
            var fieldName = "ExchangeRateGUID";
            if (includeTableName) fieldName = "VendorMediaImportList." + fieldName;
            return fieldName;
        }


        public string FnMonth(bool includeTableName = false)
        {
            var fieldName = "Month";
            if (includeTableName) fieldName = "VendorMediaImportList." + fieldName;
            return fieldName;
        }


        public string FnFiscalYear(bool includeTableName = false)
        {
            var fieldName = "Fiscal_Year";
            if (includeTableName) fieldName = "VendorMediaImportList." + fieldName;
            return fieldName;
        }


        public string FnDefaultInstallDate(bool includeTableName = false)
        {
            var fieldName = "Default_Install_Date";
            if (includeTableName) fieldName = "VendorMediaImportList." + fieldName;
            return fieldName;
        }


        public string FnVendorName(bool includeTableName = false)
        {
            var fieldName = "Vendor_Name";
            if (includeTableName) fieldName = "VendorMediaImportList." + fieldName;
            return fieldName;
        }


        public string FnVendorEmailAddress(bool includeTableName = false)
        {
            var fieldName = "Vendor_Email_Address";
            if (includeTableName) fieldName = "VendorMediaImportList." + fieldName;
            return fieldName;
        }


    }

}
