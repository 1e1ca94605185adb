/*
 * Maps one row of the FeatureKeyMapFeatIndex table to an object whose key, GUID, is created on the
 * client when the object is built. Every column except GUID is nullable. Each property setter
 * stores its value and then passes the column name to MarkColumnModified on the CairsDBRecord
 * base, so the base type gets one call per assignment, including the one the constructor makes.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false marks GUID as not generated by an identity column, so the value set in
    /// the constructor is the one written on insert. ExplicitColumns limits the mapping to
    /// properties that carry a Column attribute.
    /// </summary>
    [Serializable]
    [TableName("FeatureKeyMapFeatIndex")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FeatureKeyMapFeatIndex : CairsDBRecord<FeatureKeyMapFeatIndex>
    {
        /// <summary>
        /// The constructor assigns through the property rather than the field, so the new key is
        /// also reported to MarkColumnModified, just as any later assignment would be.
        /// </summary>
        public FeatureKeyMapFeatIndex()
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

        private System.Guid? _FkmGUID;
        [Column("FkmGUID")]
        public System.Guid? FkmGUID
        {
            get { return _FkmGUID; }
            set { _FkmGUID = value; MarkColumnModified("FkmGUID"); }
        }

        /// <summary>
        /// A short holds -32768 to 32767, and null here stands for a column with no value.
        /// </summary>
        private short? _Button_Number;
        [Column("Button_Number")]
        public short? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private byte? _Button_Type;
        [Column("Button_Type")]
        public byte? Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        private System.Guid? _FeatureGUID;
        [Column("FeatureGUID")]
        public System.Guid? FeatureGUID
        {
            get { return _FeatureGUID; }
            set { _FeatureGUID = value; MarkColumnModified("FeatureGUID"); }
        }

        private bool? _Activator;
        [Column("Activator")]
        public bool? Activator
        {
            get { return _Activator; }
            set { _Activator = value; MarkColumnModified("Activator"); }
        }

        private bool? _Indicator;
        [Column("Indicator")]
        public bool? Indicator
        {
            get { return _Indicator; }
            set { _Indicator = value; MarkColumnModified("Indicator"); }
        }

        private byte? _Group_Number;
        [Column("Group_Number")]
        public byte? Group_Number
        {
            get { return _Group_Number; }
            set { _Group_Number = value; MarkColumnModified("Group_Number"); }
        }

        private bool? _Ignore_On_Install;
        [Column("Ignore_On_Install")]
        public bool? Ignore_On_Install
        {
            get { return _Ignore_On_Install; }
            set { _Ignore_On_Install = value; MarkColumnModified("Ignore_On_Install"); }
        }

        private byte? _Addon_Number;
        [Column("Addon_Number")]
        public byte? Addon_Number
        {
            get { return _Addon_Number; }
            set { _Addon_Number = value; MarkColumnModified("Addon_Number"); }
        }
    }
}
