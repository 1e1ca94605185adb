/*
 * Maps a SwitchFeatureCode row, which ties a feature (Feature_GUID) to one switch type and
 * category. The row also holds the add and delete codes, sort orders, an optional section, an
 * optional COSFeatureGUID and display settings. The primary key is the composite of
 * Feature_Category, Feature_GUID and Switch_Type, not GUID, so that triple identifies a record and
 * all three parts must be set before any key-based operation. No constructor generates GUID, so
 * callers assign it. Every setter stores the value and passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchFeatureCode")]
    [PrimaryKey("Feature_Category,Feature_GUID,Switch_Type", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchFeatureCode : CairsDBRecord<SwitchFeatureCode>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _Feature_GUID;
        [Column("Feature_GUID")]
        public System.Guid Feature_GUID
        {
            get { return _Feature_GUID; }
            set { _Feature_GUID = value; MarkColumnModified("Feature_GUID"); }
        }

        private byte _Switch_Type;
        [Column("Switch_Type")]
        public byte Switch_Type
        {
            get { return _Switch_Type; }
            set { _Switch_Type = value; MarkColumnModified("Switch_Type"); }
        }

        private string _Add_Feature_Code;
        [Column("Add_Feature_Code")]
        public string Add_Feature_Code
        {
            get { return _Add_Feature_Code; }
            set { _Add_Feature_Code = value; MarkColumnModified("Add_Feature_Code"); }
        }

        private string _Delete_Feature_Code;
        [Column("Delete_Feature_Code")]
        public string Delete_Feature_Code
        {
            get { return _Delete_Feature_Code; }
            set { _Delete_Feature_Code = value; MarkColumnModified("Delete_Feature_Code"); }
        }

        private string _Group_Feature_Name;
        [Column("Group_Feature_Name")]
        public string Group_Feature_Name
        {
            get { return _Group_Feature_Name; }
            set { _Group_Feature_Name = value; MarkColumnModified("Group_Feature_Name"); }
        }

        private string _Manufacturer_Feature_Name;
        [Column("Manufacturer_Feature_Name")]
        public string Manufacturer_Feature_Name
        {
            get { return _Manufacturer_Feature_Name; }
            set { _Manufacturer_Feature_Name = value; MarkColumnModified("Manufacturer_Feature_Name"); }
        }

        /// <summary>
        /// SwitchFeatureSectionGUID is nullable, so a code need not carry a section GUID, and null
        /// means none is stored.
        /// </summary>
        private System.Guid? _SwitchFeatureSectionGUID;
        [Column("SwitchFeatureSectionGUID")]
        public System.Guid? SwitchFeatureSectionGUID
        {
            get { return _SwitchFeatureSectionGUID; }
            set { _SwitchFeatureSectionGUID = value; MarkColumnModified("SwitchFeatureSectionGUID"); }
        }

        private byte _Feature_Category;
        [Column("Feature_Category")]
        public byte Feature_Category
        {
            get { return _Feature_Category; }
            set { _Feature_Category = value; MarkColumnModified("Feature_Category"); }
        }

        /// <summary>
        /// The add and delete sort orders are separate nullable ints, so a code can sort
        /// differently for adding than for deleting, and it may have no order for either.
        /// </summary>
        private int? _Add_Sort_Order;
        [Column("Add_Sort_Order")]
        public int? Add_Sort_Order
        {
            get { return _Add_Sort_Order; }
            set { _Add_Sort_Order = value; MarkColumnModified("Add_Sort_Order"); }
        }

        private int? _Delete_Sort_Order;
        [Column("Delete_Sort_Order")]
        public int? Delete_Sort_Order
        {
            get { return _Delete_Sort_Order; }
            set { _Delete_Sort_Order = value; MarkColumnModified("Delete_Sort_Order"); }
        }

        /// <summary>
        /// Hybrid_Digital is a plain bool, so it always has a value, and a new instance holds false
        /// until it is set.
        /// </summary>
        private bool _Hybrid_Digital;
        [Column("Hybrid_Digital")]
        public bool Hybrid_Digital
        {
            get { return _Hybrid_Digital; }
            set { _Hybrid_Digital = value; MarkColumnModified("Hybrid_Digital"); }
        }

        private System.Guid? _COSFeatureGUID;
        [Column("COSFeatureGUID")]
        public System.Guid? COSFeatureGUID
        {
            get { return _COSFeatureGUID; }
            set { _COSFeatureGUID = value; MarkColumnModified("COSFeatureGUID"); }
        }

        /// <summary>
        /// Display_Name_Preference is a nullable raw byte, and its values are not interpreted here.
        /// </summary>
        private byte? _Display_Name_Preference;
        [Column("Display_Name_Preference")]
        public byte? Display_Name_Preference
        {
            get { return _Display_Name_Preference; }
            set { _Display_Name_Preference = value; MarkColumnModified("Display_Name_Preference"); }
        }

        /// <summary>
        /// Primary_Element_Delimiter is a string, so it may hold more than one character or be
        /// null.
        /// </summary>
        private string _Primary_Element_Delimiter;
        [Column("Primary_Element_Delimiter")]
        public string Primary_Element_Delimiter
        {
            get { return _Primary_Element_Delimiter; }
            set { _Primary_Element_Delimiter = value; MarkColumnModified("Primary_Element_Delimiter"); }
        }
    }
}
