/*
 * Maps a SwitchHotLineIndex row: a generated key, a SwitchGUID, an integer HotLineIndex and a
 * DestinationNumber. Each setter forwards its column name to MarkColumnModified so the
 * CairsDBRecord base learns which fields were assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchHotLineIndex")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchHotLineIndex : CairsDBRecord<SwitchHotLineIndex>
    {
        /// <summary>
        /// The key is not generated by the database (AutoIncrement = false), so a new Guid is set
        /// here through the setter, which also marks GUID modified.
        /// </summary>
        public SwitchHotLineIndex()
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

        private int _HotLineIndex;
        [Column("HotLineIndex")]
        public int HotLineIndex
        {
            get { return _HotLineIndex; }
            set { _HotLineIndex = value; MarkColumnModified("HotLineIndex"); }
        }

        /// <summary>
        /// DestinationNumber is a double, so it is read and written as a floating-point number
        /// rather than as text.
        /// </summary>
        private double _DestinationNumber;
        [Column("DestinationNumber")]
        public double DestinationNumber
        {
            get { return _DestinationNumber; }
            set { _DestinationNumber = value; MarkColumnModified("DestinationNumber"); }
        }
    }
}
