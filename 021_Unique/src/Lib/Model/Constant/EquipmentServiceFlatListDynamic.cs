/*
 * Holds the names for the EquipmentServiceFlatListDynamic record set: TableName, 15 Field
 * constants, and a Fields array in declaration order. Apart from TableName, every string matches
 * EquipmentServiceFlatList, but the two are separate declarations, so editing one leaves the other
 * as it was.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceFlatListDynamic {
        public const string TableName = "EquipmentServiceFlatListDynamic";

        /// <summary>
        /// Mirrors the Field declarations one for one. Readonly guards only the reference, not the
        /// elements.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID,
            Field.Billable_Cost_Type_Name,
            Field.Equipment_Name,
            Field.One_Time_Cost,
            Field.Recurring_Cost,
            Field.Part_Number,
            Field.Part_Name,
            Field.Serial_Number,
            Field.Site,
            Field.SiteGUID,
            Field.Warehouse,
            Field.Is_Service_Type,
            Field.Item_Status,
            Field.Vendor_Import_Charge_Billing_Policy,
            Field.System_Charge_Billing_Policy
        };

        public static class Field {

            public const string GUID = "GUID";
            public const string Billable_Cost_Type_Name = "Billable_Cost_Type_Name";
            public const string Equipment_Name = "Equipment_Name";
            public const string One_Time_Cost = "One_Time_Cost";
            public const string Recurring_Cost = "Recurring_Cost";
            public const string Part_Number = "Part_Number";
            public const string Part_Name = "Part_Name";
            public const string Serial_Number = "Serial_Number";
            /// <summary>
            /// Site and SiteGUID are two distinct names, listed side by side in both Field and
            /// Fields.
            /// </summary>
            public const string Site = "Site";
            public const string SiteGUID = "SiteGUID";
            public const string Warehouse = "Warehouse";
            public const string Is_Service_Type = "Is_Service_Type";
            public const string Item_Status = "Item_Status";
            public const string Vendor_Import_Charge_Billing_Policy = "Vendor_Import_Charge_Billing_Policy";
            public const string System_Charge_Billing_Policy = "System_Charge_Billing_Policy";
        }
    }
}
