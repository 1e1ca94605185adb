/*
 * Holds the EquipmentServiceItemLastBilledList TableName and four names, GUID, Delete_Date,
 * Last_Bill_Date and Last_Run_Date, listed in Fields in declaration order.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceItemLastBilledList {
        public const string TableName = "EquipmentServiceItemLastBilledList";

        /// <summary>
        /// Mirrors Field one for one. Readonly fixes only the reference, not the elements.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID,
            Field.Delete_Date,
            Field.Last_Bill_Date,
            Field.Last_Run_Date
        };

        public static class Field {

            public const string GUID = "GUID";
            public const string Delete_Date = "Delete_Date";
            public const string Last_Bill_Date = "Last_Bill_Date";
            public const string Last_Run_Date = "Last_Run_Date";
        }
    }
}
