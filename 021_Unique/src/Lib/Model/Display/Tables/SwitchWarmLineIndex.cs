/*
 * Maps a SwitchWarmLineIndex row to an object, and each setter stores its value and flags the
 * column through MarkColumnModified. The constructor assigns the GUID key because the database
 * does not generate it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchWarmLineIndex")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchWarmLineIndex : CairsDBRecord<SwitchWarmLineIndex>
    {
        public SwitchWarmLineIndex()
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

        /// <summary>
        /// This is a non-nullable int, so it is 0 on a new instance until set.
        /// </summary>
        private int _WarmLineIndex;
        [Column("WarmLineIndex")]
        public int WarmLineIndex
        {
            get { return _WarmLineIndex; }
            set { _WarmLineIndex = value; MarkColumnModified("WarmLineIndex"); }
        }

        /// <summary>
        /// A double stores whole numbers exactly only up to 9,007,199,254,740,992, so a number with
        /// more digits loses precision, and leading zeros cannot be kept.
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
