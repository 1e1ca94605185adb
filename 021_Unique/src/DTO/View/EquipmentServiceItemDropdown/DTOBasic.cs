/*
 * Maps rows of the EquipmentServiceItemDropdown view onto a plain object through NPoco attributes.
 * ExplicitColumns means only properties tagged with Column are mapped. Each property also carries
 * a Reflection.Column tag built from the matching SchemaDef constant, so the same name appears
 * twice.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.EquipmentServiceItemDropdown
{
    [Serializable]
    [Reflection.TableOrView("EquipmentServiceItemDropdown")]
    [TableName("EquipmentServiceItemDropdown")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column("GUID"), Reflection.Column(DTO.View.EquipmentServiceItemDropdown.SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column("Equipment_or_Service_ID"), Reflection.Column(DTO.View.EquipmentServiceItemDropdown.SchemaDef.FdEquipmentorServiceID)]
        public string EquipmentorServiceID { get; set; }

        [Column("Serial_Number"), Reflection.Column(DTO.View.EquipmentServiceItemDropdown.SchemaDef.FdSerialNumber)]
        public string SerialNumber { get; set; }

        [Column("Property_Identifier"), Reflection.Column(DTO.View.EquipmentServiceItemDropdown.SchemaDef.FdPropertyIdentifier)]
        public string PropertyIdentifier { get; set; }

        [Column("BilledAssignmentGUID"), Reflection.Column(DTO.View.EquipmentServiceItemDropdown.SchemaDef.FdBilledAssignmentGUID)]
        public Guid BilledAssignmentGUID { get; set; }

        /// <summary>
        /// Shallow copy through MemberwiseClone. Every property here is a Guid or an immutable
        /// string, so changing the copy's properties leaves the original as it was.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
