/*
 * Holds the EquipmentServiceItemInUse TableName and its single name, EquipmentServiceItemGUID,
 * also listed alone in Fields.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceItemInUse {
        public const string TableName = "EquipmentServiceItemInUse";

        public static readonly string[] Fields = new string[] {
            Field.EquipmentServiceItemGUID
        };

        public static class Field {

            public const string EquipmentServiceItemGUID = "EquipmentServiceItemGUID";
        }
    }
}
