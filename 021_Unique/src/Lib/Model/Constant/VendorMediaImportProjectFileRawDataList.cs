/*
 * Holds the VendorMediaImportProjectFileRawDataList table name and eight column names, as the
 * Fields array and as Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportProjectFileRawDataList
    {
        public const string TableName = "VendorMediaImportProjectFileRawDataList";

        /// <summary>
        /// The three leading GUIDs match the columns of VendorMediaImportProjectFileList; the
        /// remaining five are names from VendorMediaImportProjectFileRawDataRow, without
        /// VendorMediaImportProjectFileGUID and Failed_Status.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "ProjectGUID",
        "GroupGUID",
        "FileGUID",
        "GUID",
        "Row_Number",
        "Row_Data",
        "Import_Group_GUID",
        "Import_Processed"
        };

        public static class Field
        {
            public const string ProjectGUID = "ProjectGUID";
            public const string GroupGUID = "GroupGUID";
            public const string FileGUID = "FileGUID";
            public const string GUID = "GUID";
            public const string Row_Number = "Row_Number";
            public const string Row_Data = "Row_Data";
            public const string Import_Group_GUID = "Import_Group_GUID";
            public const string Import_Processed = "Import_Processed";
        }
    }
}
