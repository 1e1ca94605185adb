/*
 * Holds the vw_UK_EquipmentServiceItem_Property_Identifier name and its single column,
 * Property_Identifier, as a one-entry array and a Field constant.
 */
namespace Unique.Lib.Model.Constant
{
    public static class vw_UK_EquipmentServiceItem_Property_Identifier
    {
        public const string TableName = "vw_UK_EquipmentServiceItem_Property_Identifier";

        public static readonly string[] Fields = new string[] { "Property_Identifier" };

        public static class Field
        {
            public const string Property_Identifier = "Property_Identifier";
        }
    }
}
