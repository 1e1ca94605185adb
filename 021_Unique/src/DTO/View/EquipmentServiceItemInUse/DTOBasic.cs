/*
 * Maps the single EquipmentServiceItemGUID column of the EquipmentServiceItemInUse view. Unlike
 * the sibling DTOs, it has no GUID property and does not implement GUIDField.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.EquipmentServiceItemInUse
{
    [Serializable]
    [Reflection.TableOrView("EquipmentServiceItemInUse")]
    [TableName("EquipmentServiceItemInUse")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Column("EquipmentServiceItemGUID"), Reflection.Column(DTO.View.EquipmentServiceItemInUse.SchemaDef.FdEquipmentServiceItemGUID)]
        public Guid EquipmentServiceItemGUID { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
