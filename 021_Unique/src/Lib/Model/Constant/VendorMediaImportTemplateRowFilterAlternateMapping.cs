/*
 * Holds the VendorMediaImportTemplateRowFilterAlternateMapping table name and its eight column
 * names, as the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportTemplateRowFilterAlternateMapping
    {
        public const string TableName = "VendorMediaImportTemplateRowFilterAlternateMapping";

        /// <summary>
        /// VendorMediaImportTemplateRowFilterGUID and VendorMediaImportTemplateColumnGUID follow
        /// GUID, and the last five names also appear in VendorMediaImportTemplateColumn.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorMediaImportTemplateRowFilterGUID",
        "VendorMediaImportTemplateColumnGUID",
        "Related_Column_Name",
        "Mask",
        "EquipmentServiceTypeGUID",
        "EquipmentServiceMainGUID",
        "EquipmentServiceItemGUID"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorMediaImportTemplateRowFilterGUID = "VendorMediaImportTemplateRowFilterGUID";
            public const string VendorMediaImportTemplateColumnGUID = "VendorMediaImportTemplateColumnGUID";
            public const string Related_Column_Name = "Related_Column_Name";
            /// <summary>
            /// VendorMediaImportTemplateList has AltMap_Mask and AltMap_CAIRS_Related_Column_Name,
            /// but its AltMap_ GUIDs are Billable-prefixed rather than EquipmentService-prefixed.
            /// </summary>
            public const string Mask = "Mask";
            public const string EquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";
            public const string EquipmentServiceMainGUID = "EquipmentServiceMainGUID";
            public const string EquipmentServiceItemGUID = "EquipmentServiceItemGUID";
        }
    }
}
