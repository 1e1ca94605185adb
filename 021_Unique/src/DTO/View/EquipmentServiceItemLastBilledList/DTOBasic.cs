/*
 * Maps rows of the EquipmentServiceItemLastBilledList view, a GUID plus three dates, through NPoco
 * attributes. ExplicitColumns limits mapping to the tagged properties, and Copy returns a
 * MemberwiseClone.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.EquipmentServiceItemLastBilledList
{
    [Serializable]
    [Reflection.TableOrView("EquipmentServiceItemLastBilledList")]
    [TableName("EquipmentServiceItemLastBilledList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column("GUID"), Reflection.Column(DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// The three dates are DateTime?, so each can be null. Check HasValue before reading Value.
        /// </summary>
        [Column("Delete_Date"), Reflection.Column(DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.FdDeleteDate)]
        public DateTime? DeleteDate { get; set; }

        [Column("Last_Bill_Date"), Reflection.Column(DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.FdLastBillDate)]
        public DateTime? LastBillDate { get; set; }

        [Column("Last_Run_Date"), Reflection.Column(DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.FdLastRunDate)]
        public DateTime? LastRunDate { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
