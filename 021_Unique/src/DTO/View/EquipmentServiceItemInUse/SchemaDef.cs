/*
 * Holds the view name and its only column name as constants, for SchemaName and the DTOBasic
 * attributes.
 */
namespace Unique.DTO.View.EquipmentServiceItemInUse
{
    public class SchemaDef
    {
        ///<summary>Use for npocoexpression</summary>
         public const string TableOrViewName = "EquipmentServiceItemInUse";

        ///<summary>Use for npocoexpression</summary>
        public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";

        
    }
}
