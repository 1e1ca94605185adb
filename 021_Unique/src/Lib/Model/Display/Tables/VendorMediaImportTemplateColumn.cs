/*
 * Defines one template column: its index and name in the import file, an alternate name and a
 * related column name, a mask, three optional equipment service GUIDs and a fallback value for
 * empty input. The record is keyed by its own GUID, which the constructor creates, and is linked
 * to a template through VendorMediaImportTemplateGUID. Setters store the value and then report the
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false means the key comes from this object rather than being generated by
    /// the database.
    /// </summary>
    [Serializable]
    [TableName("VendorMediaImportTemplateColumn")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplateColumn : CairsDBRecord<VendorMediaImportTemplateColumn>
    {
        /// <summary>
        /// Sets GUID through the property, so each new column gets a distinct key and a modified
        /// GUID mark before any other field is set.
        /// </summary>
        public VendorMediaImportTemplateColumn()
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

        private System.Guid _VendorMediaImportTemplateGUID;
        [Column("VendorMediaImportTemplateGUID")]
        public System.Guid VendorMediaImportTemplateGUID
        {
            get { return _VendorMediaImportTemplateGUID; }
            set { _VendorMediaImportTemplateGUID = value; MarkColumnModified("VendorMediaImportTemplateGUID"); }
        }

        /// <summary>
        /// Import_Column_Index is a non-nullable short, so an unset column reads index 0. This
        /// class does not say whether 0 means the first column.
        /// </summary>
        private short _Import_Column_Index;
        [Column("Import_Column_Index")]
        public short Import_Column_Index
        {
            get { return _Import_Column_Index; }
            set { _Import_Column_Index = value; MarkColumnModified("Import_Column_Index"); }
        }

        private string _Import_Column_Name;
        [Column("Import_Column_Name")]
        public string Import_Column_Name
        {
            get { return _Import_Column_Name; }
            set { _Import_Column_Name = value; MarkColumnModified("Import_Column_Name"); }
        }

        private string _Alternate_Name;
        [Column("Alternate_Name")]
        public string Alternate_Name
        {
            get { return _Alternate_Name; }
            set { _Alternate_Name = value; MarkColumnModified("Alternate_Name"); }
        }

        private string _Related_Column_Name;
        [Column("Related_Column_Name")]
        public string Related_Column_Name
        {
            get { return _Related_Column_Name; }
            set { _Related_Column_Name = value; MarkColumnModified("Related_Column_Name"); }
        }

        /// <summary>
        /// Mask is a free string, and this class performs no format check on it.
        /// </summary>
        private string _Mask;
        [Column("Mask")]
        public string Mask
        {
            get { return _Mask; }
            set { _Mask = value; MarkColumnModified("Mask"); }
        }

        /// <summary>
        /// The three equipment service GUIDs are independent nullable columns, and nothing here
        /// requires them to be set together.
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

        /// <summary>
        /// Default_Value_If_Empty is only stored here; no code in this class applies it to any
        /// value.
        /// </summary>
        private string _Default_Value_If_Empty;
        [Column("Default_Value_If_Empty")]
        public string Default_Value_If_Empty
        {
            get { return _Default_Value_If_Empty; }
            set { _Default_Value_If_Empty = value; MarkColumnModified("Default_Value_If_Empty"); }
        }
    }
}
