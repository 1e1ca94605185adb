/*
 * Maps a row of FeatureKeyMapDataSync. Most value columns come in pairs, a plain name and a twin
 * ending in _CAIRS, and both members of a pair have the same nullable type, so each side can be
 * stored or left null on its own. Alongside the pairs are a generated GUID key, a required
 * SyncProjectGUID, two required state bytes and a Status string. Each setter stores its value and
 * reports its own column name to MarkColumnModified, so setting one member of a pair never reports
 * the other.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false leaves the GUID key to the constructor below.
    /// </summary>
    [Serializable]
    [TableName("FeatureKeyMapDataSync")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class FeatureKeyMapDataSync : CairsDBRecord<FeatureKeyMapDataSync>
    {
        /// <summary>
        /// Generating the key here means a new sync row already has a distinct GUID marked as
        /// modified before any other column is set.
        /// </summary>
        public FeatureKeyMapDataSync()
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

        /// <summary>
        /// SyncProjectGUID is non-nullable and not set by the constructor, so it keeps its default
        /// until assigned.
        /// </summary>
        private System.Guid _SyncProjectGUID;
        [Column("SyncProjectGUID")]
        public System.Guid SyncProjectGUID
        {
            get { return _SyncProjectGUID; }
            set { _SyncProjectGUID = value; MarkColumnModified("SyncProjectGUID"); }
        }

        /// <summary>
        /// Processing_State and Record_State are required bytes from 0 to 255 that read 0 on a new
        /// object. The class gives no meaning to either number.
        /// </summary>
        private byte _Processing_State;
        [Column("Processing_State")]
        public byte Processing_State
        {
            get { return _Processing_State; }
            set { _Processing_State = value; MarkColumnModified("Processing_State"); }
        }

        private byte _Record_State;
        [Column("Record_State")]
        public byte Record_State
        {
            get { return _Record_State; }
            set { _Record_State = value; MarkColumnModified("Record_State"); }
        }

        /// <summary>
        /// Status is a free string and may be null.
        /// </summary>
        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// This is the first of the paired columns. The plain and _CAIRS members are separate
        /// fields with separate setters, so they can differ, for example one holding a Guid while
        /// the other stays null.
        /// </summary>
        private System.Guid? _FeatureKeyMapFeatIndexGUID;
        [Column("FeatureKeyMapFeatIndexGUID")]
        public System.Guid? FeatureKeyMapFeatIndexGUID
        {
            get { return _FeatureKeyMapFeatIndexGUID; }
            set { _FeatureKeyMapFeatIndexGUID = value; MarkColumnModified("FeatureKeyMapFeatIndexGUID"); }
        }

        private System.Guid? _FeatureKeyMapFeatIndexGUID_CAIRS;
        [Column("FeatureKeyMapFeatIndexGUID_CAIRS")]
        public System.Guid? FeatureKeyMapFeatIndexGUID_CAIRS
        {
            get { return _FeatureKeyMapFeatIndexGUID_CAIRS; }
            set { _FeatureKeyMapFeatIndexGUID_CAIRS = value; MarkColumnModified("FeatureKeyMapFeatIndexGUID_CAIRS"); }
        }

        /// <summary>
        /// The FkmGUID pair follows the same rule, with each side nullable and set independently.
        /// </summary>
        private System.Guid? _FkmGUID;
        [Column("FkmGUID")]
        public System.Guid? FkmGUID
        {
            get { return _FkmGUID; }
            set { _FkmGUID = value; MarkColumnModified("FkmGUID"); }
        }

        private System.Guid? _FkmGUID_CAIRS;
        [Column("FkmGUID_CAIRS")]
        public System.Guid? FkmGUID_CAIRS
        {
            get { return _FkmGUID_CAIRS; }
            set { _FkmGUID_CAIRS = value; MarkColumnModified("FkmGUID_CAIRS"); }
        }

        /// <summary>
        /// Button_Number and its twin are nullable shorts, so each holds -32768 to 32767 or null.
        /// </summary>
        private short? _Button_Number;
        [Column("Button_Number")]
        public short? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private short? _Button_Number_CAIRS;
        [Column("Button_Number_CAIRS")]
        public short? Button_Number_CAIRS
        {
            get { return _Button_Number_CAIRS; }
            set { _Button_Number_CAIRS = value; MarkColumnModified("Button_Number_CAIRS"); }
        }

        /// <summary>
        /// Button_Type values are nullable bytes, so each holds null or 0 to 255.
        /// </summary>
        private byte? _Button_Type;
        [Column("Button_Type")]
        public byte? Button_Type
        {
            get { return _Button_Type; }
            set { _Button_Type = value; MarkColumnModified("Button_Type"); }
        }

        private byte? _Button_Type_CAIRS;
        [Column("Button_Type_CAIRS")]
        public byte? Button_Type_CAIRS
        {
            get { return _Button_Type_CAIRS; }
            set { _Button_Type_CAIRS = value; MarkColumnModified("Button_Type_CAIRS"); }
        }

        /// <summary>
        /// The FeatureGUID pair is nullable on both sides.
        /// </summary>
        private System.Guid? _FeatureGUID;
        [Column("FeatureGUID")]
        public System.Guid? FeatureGUID
        {
            get { return _FeatureGUID; }
            set { _FeatureGUID = value; MarkColumnModified("FeatureGUID"); }
        }

        private System.Guid? _FeatureGUID_CAIRS;
        [Column("FeatureGUID_CAIRS")]
        public System.Guid? FeatureGUID_CAIRS
        {
            get { return _FeatureGUID_CAIRS; }
            set { _FeatureGUID_CAIRS = value; MarkColumnModified("FeatureGUID_CAIRS"); }
        }

        /// <summary>
        /// Activator, Indicator and Ignore_On_Install are bool? pairs, so each side has three
        /// states: true, false or null. Null is not the same as false.
        /// </summary>
        private bool? _Activator;
        [Column("Activator")]
        public bool? Activator
        {
            get { return _Activator; }
            set { _Activator = value; MarkColumnModified("Activator"); }
        }

        private bool? _Activator_CAIRS;
        [Column("Activator_CAIRS")]
        public bool? Activator_CAIRS
        {
            get { return _Activator_CAIRS; }
            set { _Activator_CAIRS = value; MarkColumnModified("Activator_CAIRS"); }
        }

        private bool? _Indicator;
        [Column("Indicator")]
        public bool? Indicator
        {
            get { return _Indicator; }
            set { _Indicator = value; MarkColumnModified("Indicator"); }
        }

        private bool? _Indicator_CAIRS;
        [Column("Indicator_CAIRS")]
        public bool? Indicator_CAIRS
        {
            get { return _Indicator_CAIRS; }
            set { _Indicator_CAIRS = value; MarkColumnModified("Indicator_CAIRS"); }
        }

        /// <summary>
        /// Group_Number values are nullable bytes. Assigning an int needs a cast, and in an
        /// unchecked context (byte)300 wraps to 44.
        /// </summary>
        private byte? _Group_Number;
        [Column("Group_Number")]
        public byte? Group_Number
        {
            get { return _Group_Number; }
            set { _Group_Number = value; MarkColumnModified("Group_Number"); }
        }

        private byte? _Group_Number_CAIRS;
        [Column("Group_Number_CAIRS")]
        public byte? Group_Number_CAIRS
        {
            get { return _Group_Number_CAIRS; }
            set { _Group_Number_CAIRS = value; MarkColumnModified("Group_Number_CAIRS"); }
        }

        /// <summary>
        /// Ignore_On_Install is another three-state pair that is set side by side but reported
        /// separately.
        /// </summary>
        private bool? _Ignore_On_Install;
        [Column("Ignore_On_Install")]
        public bool? Ignore_On_Install
        {
            get { return _Ignore_On_Install; }
            set { _Ignore_On_Install = value; MarkColumnModified("Ignore_On_Install"); }
        }

        private bool? _Ignore_On_Install_CAIRS;
        [Column("Ignore_On_Install_CAIRS")]
        public bool? Ignore_On_Install_CAIRS
        {
            get { return _Ignore_On_Install_CAIRS; }
            set { _Ignore_On_Install_CAIRS = value; MarkColumnModified("Ignore_On_Install_CAIRS"); }
        }

        /// <summary>
        /// Addon_Number closes the pairs as nullable bytes, holding 0 to 255 or null on each side
        /// independently.
        /// </summary>
        private byte? _Addon_Number;
        [Column("Addon_Number")]
        public byte? Addon_Number
        {
            get { return _Addon_Number; }
            set { _Addon_Number = value; MarkColumnModified("Addon_Number"); }
        }

        private byte? _Addon_Number_CAIRS;
        [Column("Addon_Number_CAIRS")]
        public byte? Addon_Number_CAIRS
        {
            get { return _Addon_Number_CAIRS; }
            set { _Addon_Number_CAIRS = value; MarkColumnModified("Addon_Number_CAIRS"); }
        }
    }
}
