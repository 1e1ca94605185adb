/*
 * Holds the VendorMediaImportTemplateList table name and twenty-three column names as strings,
 * listed in the Fields array and as Field constants in the same order. The names fall into three
 * runs: template column settings, a run whose names match the columns of
 * VendorMediaImportTemplateRowFilter, and a second mapping whose names carry the AltMap_ prefix.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportTemplateList
    {
        public const string TableName = "VendorMediaImportTemplateList";

        /// <summary>
        /// Row_FilterGUID is at index 10, the run from Search_Type to Order_Of_Execution at 11 to
        /// 15, and the seven AltMap_ names at 16 to 22.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "Template_ColumnGUID",
        "Import_Column_Index",
        "Import_Column_Name",
        "Related_Column_Name",
        "BillableCostTypeGUID",
        "BillableCostGUID",
        "BillableItemGUID",
        "Mask",
        "Alternate_Name",
        "Row_FilterGUID",
        "Search_Type",
        "Value",
        "End_Value",
        "Exclude_Matches",
        "Order_Of_Execution",
        "AltMap_TemplateColumnGUID",
        "AltMap_CAIRS_Related_Column_Name",
        "AltMap_Mask",
        "AltMap_BillableCostTypeGUID",
        "AltMap_BillableCostGUID",
        "AltMap_BillableItemGUID",
        "AltMap_Column_Index"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Template_ColumnGUID = "Template_ColumnGUID";
            public const string Import_Column_Index = "Import_Column_Index";
            public const string Import_Column_Name = "Import_Column_Name";
            public const string Related_Column_Name = "Related_Column_Name";
            /// <summary>
            /// These three use Billable-prefixed names, where VendorMediaImportTemplateColumn uses
            /// EquipmentService-prefixed ones; the AltMap_ group repeats the same Billable names.
            /// </summary>
            public const string BillableCostTypeGUID = "BillableCostTypeGUID";
            public const string BillableCostGUID = "BillableCostGUID";
            public const string BillableItemGUID = "BillableItemGUID";
            public const string Mask = "Mask";
            public const string Alternate_Name = "Alternate_Name";
            public const string Row_FilterGUID = "Row_FilterGUID";
            /// <summary>
            /// Search_Type through Order_Of_Execution repeat, in the same order, the last five
            /// columns of VendorMediaImportTemplateRowFilter.
            /// </summary>
            public const string Search_Type = "Search_Type";
            public const string Value = "Value";
            public const string End_Value = "End_Value";
            public const string Exclude_Matches = "Exclude_Matches";
            public const string Order_Of_Execution = "Order_Of_Execution";
            public const string AltMap_TemplateColumnGUID = "AltMap_TemplateColumnGUID";
            /// <summary>
            /// This is the only AltMap_ name that carries the extra CAIRS_ part; it must be written
            /// exactly as shown.
            /// </summary>
            public const string AltMap_CAIRS_Related_Column_Name = "AltMap_CAIRS_Related_Column_Name";
            public const string AltMap_Mask = "AltMap_Mask";
            public const string AltMap_BillableCostTypeGUID = "AltMap_BillableCostTypeGUID";
            public const string AltMap_BillableCostGUID = "AltMap_BillableCostGUID";
            public const string AltMap_BillableItemGUID = "AltMap_BillableItemGUID";
            public const string AltMap_Column_Index = "AltMap_Column_Index";
        }
    }
}
