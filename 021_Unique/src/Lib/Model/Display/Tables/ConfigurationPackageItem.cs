/*
 * Maps a ConfigurationPackageItems row, which links a package GUID to an equipment/service main
 * GUID, with an optional item GUID, quantity and sort position. The constructor assigns the GUID
 * key, and each setter reports its column name to MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfigurationPackageItems")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfigurationPackageItem : CairsDBRecord<ConfigurationPackageItem>
    {
        public ConfigurationPackageItem()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _PackageGUID;
        [Column("PackageGUID")]
        public System.Guid PackageGUID
        {
            get { return _PackageGUID; }
            set { _PackageGUID = value; MarkColumnModified("PackageGUID"); }
        }

        /// <summary>
        /// The type makes EquipmentServiceMainGUID required, while EquipmentServiceItemGUID may be
        /// null, so an item can point at a main entry without naming a specific item.
        /// </summary>
        private System.Guid _EquipmentServiceMainGUID;
        [Column("EquipmentServiceMainGUID")]
        public System.Guid EquipmentServiceMainGUID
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

        /// <summary>
        /// Decimal rather than an integer type, so a quantity such as 2.5 can be stored; null means
        /// no quantity was set.
        /// </summary>
        private decimal? _Quantity_Needed;
        [Column("Quantity_Needed")]
        public decimal? Quantity_Needed
        {
            get { return _Quantity_Needed; }
            set { _Quantity_Needed = value; MarkColumnModified("Quantity_Needed"); }
        }

        /// <summary>
        /// Being a short?, positions are limited to -32768 through 32767, or null.
        /// </summary>
        private short? _Sort_Position;
        [Column("Sort_Position")]
        public short? Sort_Position
        {
            get { return _Sort_Position; }
            set { _Sort_Position = value; MarkColumnModified("Sort_Position"); }
        }
    }
}
