/*
 * Holds the VendorMediaImportTemplateColumn table name and its eleven column names as strings, in
 * the Fields array and again as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportTemplateColumn
    {
        public const string TableName = "VendorMediaImportTemplateColumn";

        /// <summary>
        /// Import_Column_Index is at array index 2, and Default_Value_If_Empty is last, at index
        /// 10.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorMediaImportTemplateGUID",
        "Import_Column_Index",
        "Import_Column_Name",
        "Alternate_Name",
        "Related_Column_Name",
        "Mask",
        "EquipmentServiceTypeGUID",
        "EquipmentServiceMainGUID",
        "EquipmentServiceItemGUID",
        "Default_Value_If_Empty"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
            public const string Import_Column_Index = "Import_Column_Index";
            public const string Import_Column_Name = "Import_Column_Name";
            public const string Alternate_Name = "Alternate_Name";
            public const string Related_Column_Name = "Related_Column_Name";
            /// <summary>
            /// Mask and Related_Column_Name are also found in
            /// VendorMediaImportTemplateRowFilterAlternateMapping.
            /// </summary>
            public const string Mask = "Mask";
            /// <summary>
            /// The three EquipmentService GUID columns, Type, Main and Item, also appear under the
            /// same names in VendorMediaImportTemplateRowFilterAlternateMapping.
            /// </summary>
            public const string EquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";
            public const string EquipmentServiceMainGUID = "EquipmentServiceMainGUID";
            public const string EquipmentServiceItemGUID = "EquipmentServiceItemGUID";
            public const string Default_Value_If_Empty = "Default_Value_If_Empty";
        }
    }
}
