/*
 * Maps a SwitchSync_EWSD_KeyFeature row to an object, and each [Column] property stores its value
 * and then flags the column via MarkColumnModified. Because of ExplicitColumns, NPoco ignores any
 * property added without [Column].
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSync_EWSD_KeyFeature")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSync_EWSD_KeyFeature : CairsDBRecord<SwitchSync_EWSD_KeyFeature>
    {
        /// <summary>
        /// The key is not generated by the database (AutoIncrement = false), so the constructor
        /// supplies a new GUID for every instance.
        /// </summary>
        public SwitchSync_EWSD_KeyFeature()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private bool? _DataSame;
        [Column("DataSame")]
        public bool? DataSame
        {
            get { return _DataSame; }
            set { _DataSame = value; MarkColumnModified("DataSame"); }
        }

        private string _FKMName;
        [Column("FKMName")]
        public string FKMName
        {
            get { return _FKMName; }
            set { _FKMName = value; MarkColumnModified("FKMName"); }
        }

        /// <summary>
        /// This is a short, so it holds -32768 to 32767. For example, 300 fits here but would not
        /// fit the byte? Button_Number in SwitchSync_EWSD_SetDevice.
        /// </summary>
        private short _ButtonNumber;
        [Column("ButtonNumber")]
        public short ButtonNumber
        {
            get { return _ButtonNumber; }
            set { _ButtonNumber = value; MarkColumnModified("ButtonNumber"); }
        }

        private string _Feature_Name;
        [Column("Feature_Name")]
        public string Feature_Name
        {
            get { return _Feature_Name; }
            set { _Feature_Name = value; MarkColumnModified("Feature_Name"); }
        }

        /// <summary>
        /// Activator and Indicator are both nullable bools, so each can be true, false or null
        /// independently of the other.
        /// </summary>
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
    }
}
