/*
 * Names the EquipmentServiceSummaryList table and its ten columns as string constants, with Fields
 * in the same order as the Field constants.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceSummaryList
    {
        public const string TableName = @"EquipmentServiceSummaryList";
        /// <summary>
        /// Same ten names, in the same order, as EquipmentServiceSummaryListDynamic; only TableName
        /// differs.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "EquipmentServiceItemGUID", "Equipment_Name", "Site", "Is_Service_Type", "Inventory_Policy", "Total_Quantity_Available", "Total_Used", "Total_One_Time_Cost", "Total_Recurring_Cost" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string EquipmentServiceItemGUID = @"EquipmentServiceItemGUID";
            public const string Equipment_Name = @"Equipment_Name";
            public const string Site = @"Site";
            /// <summary>
            /// Is_Service_Type and Inventory_Policy share their names with columns in
            /// EquipmentServiceType.
            /// </summary>
            public const string Is_Service_Type = @"Is_Service_Type";
            public const string Inventory_Policy = @"Inventory_Policy";
            public const string Total_Quantity_Available = @"Total_Quantity_Available";
            /// <summary>
            /// The name is Total_Used here, not Total_Quantity_Used as in EquipmentServiceItemList.
            /// </summary>
            public const string Total_Used = @"Total_Used";
            public const string Total_One_Time_Cost = @"Total_One_Time_Cost";
            public const string Total_Recurring_Cost = @"Total_Recurring_Cost";

        }
    }
}
