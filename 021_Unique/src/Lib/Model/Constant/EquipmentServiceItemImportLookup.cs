/*
 * Holds the five names of the EquipmentServiceItemImportLookup record set, its TableName, and a
 * Fields array in declaration order.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceItemImportLookup {
        public const string TableName = "EquipmentServiceItemImportLookup";

        /// <summary>
        /// Same order as Field. The elements can be changed by any caller.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID,
            Field.Equipment_Name,
            Field.Part_Number,
            Field.Serial_Number,
            Field.BillableItemSite
        };

        public static class Field {

            public const string GUID = "GUID";
            public const string Equipment_Name = "Equipment_Name";
            public const string Part_Number = "Part_Number";
            public const string Serial_Number = "Serial_Number";
            /// <summary>
            /// BillableItemSite is a single name with no underscores, unlike Site and SiteGUID in
            /// the flat-list classes.
            /// </summary>
            public const string BillableItemSite = "BillableItemSite";
        }
    }
}
