/*
 * Gives the VendorMediaImportProjectFile table and column names as constants. Each value equals
 * the column named on the matching DTOBasic property and the bare result of the matching
 * SchemaName method; for example, FdFileName is File_Name.
 */
namespace Unique.DTO.Table.VendorMediaImportProjectFile
{
    public class SchemaDef
    {
        public const string TableOrViewName = "VendorMediaImportProjectFile";

        public const string FdGUID = "GUID";
        public const string FdVendorMediaImportProjectGroupGUID = "VendorMediaImportProjectGroupGUID";
        public const string FdLocalFilePath = "Local_File_Path";
        public const string FdFileName = "File_Name";
        public const string FdImportDate = "Import_Date";
        public const string FdStatus = "Status";
        public const string FdRecordUploadCount = "Record_Upload_Count";
        public const string FdRecordImportCount = "Record_Import_Count";
        public const string FdImportFailCount = "Import_Fail_Count";
        public const string FdTotalCost = "Total_Cost";
    }
}
