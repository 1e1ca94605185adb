/*
 * Maps one row of the VendorMediaImportTemplateRowFilterAlternateMapping table onto an object
 * through NPoco-style attributes, with a private field behind each public property. Every setter
 * stores the new value and then calls the base class's MarkColumnModified with the same string its
 * Column attribute declares. The record is keyed on two GUID columns together, and nothing in this
 * class assigns either of them, so both stay Guid.Empty until a caller sets them or a row is
 * loaded.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorMediaImportTemplateRowFilterAlternateMapping")]
    [PrimaryKey("VendorMediaImportTemplateColumnGUID,VendorMediaImportTemplateRowFilterGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplateRowFilterAlternateMapping : CairsDBRecord<VendorMediaImportTemplateRowFilterAlternateMapping>
    {
        /// <summary>
        /// GUID is mapped as an ordinary column and is not part of the key. With no constructor
        /// here, it starts as Guid.Empty.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _VendorMediaImportTemplateRowFilterGUID;
        [Column("VendorMediaImportTemplateRowFilterGUID")]
        public System.Guid VendorMediaImportTemplateRowFilterGUID
        {
            get { return _VendorMediaImportTemplateRowFilterGUID; }
            set { _VendorMediaImportTemplateRowFilterGUID = value; MarkColumnModified("VendorMediaImportTemplateRowFilterGUID"); }
        }

        private System.Guid _VendorMediaImportTemplateColumnGUID;
        [Column("VendorMediaImportTemplateColumnGUID")]
        public System.Guid VendorMediaImportTemplateColumnGUID
        {
            get { return _VendorMediaImportTemplateColumnGUID; }
            set { _VendorMediaImportTemplateColumnGUID = value; MarkColumnModified("VendorMediaImportTemplateColumnGUID"); }
        }

        private string _Related_Column_Name;
        [Column("Related_Column_Name")]
        public string Related_Column_Name
        {
            get { return _Related_Column_Name; }
            set { _Related_Column_Name = value; MarkColumnModified("Related_Column_Name"); }
        }

        private string _Mask;
        [Column("Mask")]
        public string Mask
        {
            get { return _Mask; }
            set { _Mask = value; MarkColumnModified("Mask"); }
        }

        /// <summary>
        /// The three equipment service references are nullable, so each may be null independently
        /// of the other two.
        /// </summary>
        private System.Guid? _EquipmentServiceTypeGUID;
        [Column("EquipmentServiceTypeGUID")]
        public System.Guid? EquipmentServiceTypeGUID
        {
            get { return _EquipmentServiceTypeGUID; }
            set { _EquipmentServiceTypeGUID = value; MarkColumnModified("EquipmentServiceTypeGUID"); }
        }

        private System.Guid? _EquipmentServiceMainGUID;
        [Column("EquipmentServiceMainGUID")]
        public System.Guid? EquipmentServiceMainGUID
        {
            get { return _EquipmentServiceMainGUID; }
            set { _EquipmentServiceMainGUID = value; MarkColumnModified("EquipmentServiceMainGUID"); }
        }

        private System.Guid? _EquipmentServiceItemGUID;
        [Column("EquipmentServiceItemGUID")]
        public System.Guid? EquipmentServiceItemGUID
        {
            get { return _EquipmentServiceItemGUID; }
            set { _EquipmentServiceItemGUID = value; MarkColumnModified("EquipmentServiceItemGUID"); }
        }
    }
}
