/*
 * Maps rows of the EquipmentServiceItemImportLookup view to an NPoco object. Each property is tied
 * by a literal Column name and by a matching SchemaDef constant, and ExplicitColumns limits
 * mapping to those tagged properties. Copy makes a shallow duplicate through MemberwiseClone.
 * Because GUID is a Guid and the rest are immutable strings, editing the copy's properties leaves
 * the original unchanged.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.EquipmentServiceItemImportLookup
{
    [Serializable]
    [Reflection.TableOrView("EquipmentServiceItemImportLookup")]
    [TableName("EquipmentServiceItemImportLookup")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column("GUID"), Reflection.Column(DTO.View.EquipmentServiceItemImportLookup.SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column("Equipment_Name"), Reflection.Column(DTO.View.EquipmentServiceItemImportLookup.SchemaDef.FdEquipmentName)]
        public string EquipmentName { get; set; }

        [Column("Part_Number"), Reflection.Column(DTO.View.EquipmentServiceItemImportLookup.SchemaDef.FdPartNumber)]
        public string PartNumber { get; set; }

        [Column("Serial_Number"), Reflection.Column(DTO.View.EquipmentServiceItemImportLookup.SchemaDef.FdSerialNumber)]
        public string SerialNumber { get; set; }

        [Column("BillableItemSite"), Reflection.Column(DTO.View.EquipmentServiceItemImportLookup.SchemaDef.FdBillableItemSite)]
        public string BillableItemSite { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
