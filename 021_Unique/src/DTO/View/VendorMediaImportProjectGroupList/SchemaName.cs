/*
 * Returns the VendorMediaImportProjectGroupList view name and each of its column names from
 * instance methods that read no fields. A column method gives the bare column name unless
 * includeTableName is true, in which case it prepends the view name and a dot. The text mirrors
 * the names in DTOBasic's Column attributes and must match the view's columns exactly.
 */
namespace Unique.DTO.View.VendorMediaImportProjectGroupList
{

    public class SchemaName
    {

        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, but through a method, so a caller
        /// holding a SchemaName instance needs no second type.
        /// </summary>
        public string TableOrViewName()
        {
            return "VendorMediaImportProjectGroupList";
        }


        /// <summary>
        /// FnGUID(true) yields "VendorMediaImportProjectGroupList.GUID"; the qualified form keeps
        /// the name unambiguous beside another source that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


        public string FnProjectGUID(bool includeTableName = false)
        {
            var fieldName = "ProjectGUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


        public string FnDisabled(bool includeTableName = false)
        {
            var fieldName = "Disabled";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


        public string FnVendorGUID(bool includeTableName = false)
        {
            var fieldName = "VendorGUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


        public string FnTemplateGUID(bool includeTableName = false)
        {
            var fieldName = "TemplateGUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


        public string FnTemplateName(bool includeTableName = false)
        {
            var fieldName = "Template_Name";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


        public string FnImportName(bool includeTableName = false)
        {
            var fieldName = "Import_Name";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


        public string FnMonth(bool includeTableName = false)
        {
            var fieldName = "Month";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


        public string FnFiscalYear(bool includeTableName = false)
        {
            var fieldName = "Fiscal_Year";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


        /// <summary>
        /// Returns "ExchangeGUID", not the ExchangeRateGUID spelling that VendorMediaImportList's
        /// SchemaName uses.
        /// </summary>
        public string FnExchangeGUID(bool includeTableName = false)
        {
            var fieldName = "ExchangeGUID";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


        public string FnDefaultInstallDate(bool includeTableName = false)
        {
            // The prefix literal is repeated in each column method, independent of
            // TableOrViewName(), so renaming the view means updating all eleven column methods.
            var fieldName = "Default_Install_Date";
            if (includeTableName) fieldName = "VendorMediaImportProjectGroupList." + fieldName;
            return fieldName;
        }


    }

}
