/*
 * Maps one CALTETIXPickupGroup row to an object that two attribute-driven mappers read, the
 * Unique.Utilities reflection attributes and the NPoco ones, so both must name the same table, key
 * and columns.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CALTETIXPickupGroup
{
    [Serializable]
    [TableOrView("CALTETIXPickupGroup")]
    [TableName("CALTETIXPickupGroup")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField, ISwitchGUIDField
    {        
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }
        
        /// <summary>
        /// SQL must use the underscored attribute value, not the property name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Pickup_Group_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Pickup_Group_Name")]
        public String CALTETIXPickupGroupName { get; set; }
        
            
        public DTOBasic Copy()
        {
            // MemberwiseClone copies each field, and since these are Guids and strings, edits to
            // the copy leave the original unchanged.
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
