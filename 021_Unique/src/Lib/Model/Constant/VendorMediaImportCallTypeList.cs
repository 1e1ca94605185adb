/*
 * Holds the VendorMediaImportCallTypeList table name and its six column names, as the ordered
 * Fields array and as matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportCallTypeList
    {
        public const string TableName = "VendorMediaImportCallTypeList";

        /// <summary>
        /// Shares GUID, VendorMediaImportTemplateGUID and CallTypeGUID with
        /// VendorMediaImportTemplateCallType; note that this list has Import_Call_Type where that
        /// one has Imported_Call_Type.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorMediaImportTemplateGUID",
        "CallTypeGUID",
        "Import_Call_Type",
        "UCE_Call_Type",
        "TypeOfServiceGUID"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
            public const string CallTypeGUID = "CallTypeGUID";
            public const string Import_Call_Type = "Import_Call_Type";
            public const string UCE_Call_Type = "UCE_Call_Type";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
        }
    }
}
