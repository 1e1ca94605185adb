/*
 * Supplies the Vendor_Media_Import_Templates table name and the names of its columns as strings.
 * Each name matches the Column attribute on the DTOBasic property that has the same name without
 * the Fn prefix. Query.GetHelper uses this type as the schema argument of InstanceTableQuery,
 * which pairs it with DTOBasic. No method reads or writes any state, so calls can come in any
 * order.
 */
namespace Unique.DTO.Table.VendorMediaImportTemplate
{
    public class SchemaName
    {
        /// <summary>
        /// This table name is repeated in every Fn method and in the TableName attributes of
        /// DTOBasic, so renaming the table means changing all of them together.
        /// </summary>
        public string TableOrViewName()
        {
            return "Vendor_Media_Import_Templates";
        }

        /// <summary>
        /// Every Fn method follows this pattern. By default it returns the bare column name. With
        /// includeTableName true it returns the dotted form, such as
        /// "Vendor_Media_Import_Templates.GUID", for queries that join tables sharing names like GUID.
        /// No quoting or brackets are added.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnVendorGUID(bool includeTableName = false)
        {
            // Column names mix two styles. Reference columns such as VendorGUID have no
            // underscores, while others such as Template_Name do, so each literal must be copied
            // exactly from the DTOBasic attribute.
            string result = "VendorGUID";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnTemplateName(bool includeTableName = false)
        {
            string result = "Template_Name";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnImportType(bool includeTableName = false)
        {
            // Import_Type here and Media_Type below hold the plain byte values of
            // DTOBasic.ImportType and MediaType, so a filter on them compares small integers.
            string result = "Import_Type";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnMediaType(bool includeTableName = false)
        {
            string result = "Media_Type";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnDelimiterGUID(bool includeTableName = false)
        {
            // The DelimiterGUID column maps a nullable Guid, so a filter on it must allow for rows
            // where it is null.
            string result = "DelimiterGUID";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnFixedWidthString(bool includeTableName = false)
        {
            string result = "Fixed_Width_String";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnCellPhoneImport(bool includeTableName = false)
        {
            string result = "Cell_Phone_Import";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnConvertCostFromSystemCurrencyToForeignCurrency(bool includeTableName = false)
        {
            // With includeTableName true this gives the longest name in the class:
            // Vendor_Media_Import_Templates.Convert_Cost_From_System_Currency_To_Foreign_Currency.
            string result = "Convert_Cost_From_System_Currency_To_Foreign_Currency";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnDefaultCallTypeGUID(bool includeTableName = false)
        {
            string result = "DefaultCallTypeGUID";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnModelFileName(bool includeTableName = false)
        {
            string result = "Model_File_Name";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnSheetNumber(bool includeTableName = false)
        {
            // Sheet_Number backs a nullable short on DTOBasic, and so does Preview_Row_Count
            // below, while File_Column_Count is a plain short.
            string result = "Sheet_Number";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnFileHasHeader(bool includeTableName = false)
        {
            string result = "File_Has_Header";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnFileHeaderString(bool includeTableName = false)
        {
            // File_Header_String and File_Has_Header are separate columns, and no code here links
            // the bool on DTOBasic to this string.
            string result = "File_Header_String";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnFileNameExtension(bool includeTableName = false)
        {
            // FnFileNameExtension() returns File_Name_Extension, and with the prefix it becomes
            // Vendor_Media_Import_Templates.File_Name_Extension.
            string result = "File_Name_Extension";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnFileColumnCount(bool includeTableName = false)
        {
            string result = "File_Column_Count";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnExtraColumns(bool includeTableName = false)
        {
            string result = "Extra_Columns";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnDisabled(bool includeTableName = false)
        {
            // FnDisabled(true) gives Vendor_Media_Import_Templates.Disabled. The qualified form
            // keeps the reference unambiguous if a joined table also has a Disabled column.
            string result = "Disabled";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnPreviewRowCount(bool includeTableName = false)
        {
            string result = "Preview_Row_Count";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnDefaultBillableCostTypeGUID(bool includeTableName = false)
        {
            string result = "DefaultBillableCostTypeGUID";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnCreateItemTypeIfMissing(bool includeTableName = false)
        {
            // Create_Item_Type_If_Missing maps a nullable byte rather than a bool, so it can hold
            // more than two values, or null.
            string result = "Create_Item_Type_If_Missing";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnDefaultSiteGUID(bool includeTableName = false)
        {
            string result = "DefaultSiteGUID";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnDefaultWorkFlowGUID(bool includeTableName = false)
        {
            string result = "DefaultWorkFlowGUID";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

        public string FnCloseAutoGeneratedOrdersandTroubles(bool includeTableName = false)
        {
            // This literal keeps the lowercase "and" of the column name, matching the DTOBasic
            // attribute character for character.
            string result = "Close_Auto_Generated_Orders_and_Troubles";
            if (includeTableName) { result = "Vendor_Media_Import_Templates." + result; }
            return result;
        }

    }
}
