/*
 * Holds the VendorMediaImportTemplateCallType table name and its four column names, as the ordered
 * Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportTemplateCallType
    {
        public const string TableName = "VendorMediaImportTemplateCallType";

        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorMediaImportTemplateGUID",
        "CallTypeGUID",
        "Imported_Call_Type"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
            public const string CallTypeGUID = "CallTypeGUID";
            /// <summary>
            /// This column is spelled Imported_Call_Type, while VendorMediaImportCallTypeList has
            /// Import_Call_Type.
            /// </summary>
            public const string Imported_Call_Type = "Imported_Call_Type";
        }
    }
}
