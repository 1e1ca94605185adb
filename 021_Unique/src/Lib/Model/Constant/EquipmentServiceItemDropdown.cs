/*
 * Holds the five names of the EquipmentServiceItemDropdown record set, its TableName, and a Fields
 * array listing them in declaration order.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceItemDropdown {
        public const string TableName = "EquipmentServiceItemDropdown";

        /// <summary>
        /// Mirrors Field one for one. The array is shared, and its elements are writable.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID,
            Field.Equipment_or_Service_ID,
            Field.Serial_Number,
            Field.Property_Identifier,
            Field.BilledAssignmentGUID
        };

        public static class Field {

            public const string GUID = "GUID";
            public const string Equipment_or_Service_ID = "Equipment_or_Service_ID";
            public const string Serial_Number = "Serial_Number";
            public const string Property_Identifier = "Property_Identifier";
            /// <summary>
            /// BilledAssignmentGUID is the only name here that EquipmentServiceItem lacks.
            /// </summary>
            public const string BilledAssignmentGUID = "BilledAssignmentGUID";
        }
    }
}
