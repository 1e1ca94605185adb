/*
 * Holds the VendorMediaImportProjectGroup table name and its three columns, GUID,
 * VendorMediaImportProjectGUID and VendorMediaImportTemplateGUID, as an array and as Field
 * constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportProjectGroup
    {
        public const string TableName = "VendorMediaImportProjectGroup";

        /// <summary>
        /// The same three names appear in Field, in the same order.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorMediaImportProjectGUID",
        "VendorMediaImportTemplateGUID"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
            public const string VendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
        }
    }
}
