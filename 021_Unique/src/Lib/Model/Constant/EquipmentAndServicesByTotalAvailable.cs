/*
 * Names the same eleven stock fields as the below-low and below-medium classes, in the same order,
 * under its own TableName string. Fields lists them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class EquipmentAndServicesByTotalAvailable
    {
        public const string TableName = "EquipmentAndServicesByTotalAvailable";

        /// <summary>
        /// Eleven entries, GUID first and Equipment_Or_Service_Type last, matching the two sibling
        /// stock lists.
        /// </summary>
        public static readonly string[] Fields = { 
            Field.GUID, 
            Field.Equipment_or_Service_Name, 
            Field.Part_Name, 
            Field.Warehouse_Name, 
            Field.Site, 
            Field.SiteGUID, 
            Field.Medium_Safety_Stock_Level, 
            Field.Low_Safety_Stock_Level, 
            Field.Total_Quantity_Available, 
            Field.Is_Service_Type, 
            Field.Equipment_Or_Service_Type 
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Equipment_or_Service_Name = "Equipment_or_Service_Name";
            public const string Part_Name = "Part_Name";
            public const string Warehouse_Name = "Warehouse_Name";
            public const string Site = "Site";
            public const string SiteGUID = "SiteGUID";
            public const string Medium_Safety_Stock_Level = "Medium_Safety_Stock_Level";
            public const string Low_Safety_Stock_Level = "Low_Safety_Stock_Level";
            /// <summary>
            /// Total_Quantity_Available has the same spelling in all three stock classes.
            /// </summary>
            public const string Total_Quantity_Available = "Total_Quantity_Available";
            public const string Is_Service_Type = "Is_Service_Type";
            public const string Equipment_Or_Service_Type = "Equipment_Or_Service_Type";
        }
    }
}
