/*
 * Returns the VendorMediaImportProjectFile table name and its column names as strings for building
 * queries, and Query.GetHelper passes this type to InstanceTableQuery. The methods keep no state
 * and each call returns a new string, so one instance can serve any number of calls in any order.
 * Every column method returns the bare name by default, or prefixes the table name and a dot when
 * asked.
 */
namespace Unique.DTO.Table.VendorMediaImportProjectFile
{
    public class SchemaName
    {
        /// <summary>
        /// The table name is written out again in every method below, so renaming the table means
        /// changing all eleven literals here and the TableName attributes on DTOBasic together.
        /// </summary>
        public string TableOrViewName()
        {
            return "VendorMediaImportProjectFile";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";
            // With includeTableName true the result is "VendorMediaImportProjectFile.GUID". No
            // brackets or quotes are added, so the names must stay valid unquoted identifiers.
            if (includeTableName) { result = "VendorMediaImportProjectFile." + result; }
            return result;
        }

        public string FnVendorMediaImportProjectGroupGUID(bool includeTableName = false)
        {
            string result = "VendorMediaImportProjectGroupGUID";
            if (includeTableName) { result = "VendorMediaImportProjectFile." + result; }
            return result;
        }

        public string FnLocalFilePath(bool includeTableName = false)
        {
            string result = "Local_File_Path";
            if (includeTableName) { result = "VendorMediaImportProjectFile." + result; }
            return result;
        }

        public string FnFileName(bool includeTableName = false)
        {
            string result = "File_Name";
            if (includeTableName) { result = "VendorMediaImportProjectFile." + result; }
            return result;
        }

        public string FnImportDate(bool includeTableName = false)
        {
            string result = "Import_Date";
            if (includeTableName) { result = "VendorMediaImportProjectFile." + result; }
            return result;
        }

        public string FnStatus(bool includeTableName = false)
        {
            string result = "Status";
            if (includeTableName) { result = "VendorMediaImportProjectFile." + result; }
            return result;
        }

        public string FnRecordUploadCount(bool includeTableName = false)
        {
            string result = "Record_Upload_Count";
            if (includeTableName) { result = "VendorMediaImportProjectFile." + result; }
            return result;
        }

        public string FnRecordImportCount(bool includeTableName = false)
        {
            string result = "Record_Import_Count";
            if (includeTableName) { result = "VendorMediaImportProjectFile." + result; }
            return result;
        }

        public string FnImportFailCount(bool includeTableName = false)
        {
            string result = "Import_Fail_Count";
            if (includeTableName) { result = "VendorMediaImportProjectFile." + result; }
            return result;
        }

        /// <summary>
        /// Returns Total_Cost, the column that DTOBasic.TotalCost maps as a nullable decimal.
        /// </summary>
        public string FnTotalCost(bool includeTableName = false)
        {
            string result = "Total_Cost";
            if (includeTableName) { result = "VendorMediaImportProjectFile." + result; }
            return result;
        }

    }
}
