/*
 * Maps the Assignment table, keyed by GUID, whose rows hold several optional references to
 * segments, sets and directories plus a connection sequence number. The constructor fills the key
 * with a new GUID, and every setter records its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Assignment")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Assignment : CairsDBRecord<Assignment>
    {
        /// <summary>
        /// Assigns a fresh random key through the setter, so every new instance already has a GUID
        /// and the GUID column is marked modified. AutoIncrement = false means the database does
        /// not generate the key. Any later assignment, such as from a loaded row, replaces this
        /// value.
        /// </summary>
        public Assignment()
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
        /// Each of these reference columns is nullable, so a row may set any subset of them,
        /// including none.
        /// </summary>
        private System.Guid? _SegmentGUID;
        [Column("SegmentGUID")]
        public System.Guid? SegmentGUID
        {
            get { return _SegmentGUID; }
            set { _SegmentGUID = value; MarkColumnModified("SegmentGUID"); }
        }

        private System.Guid? _SetGUID;
        [Column("SetGUID")]
        public System.Guid? SetGUID
        {
            get { return _SetGUID; }
            set { _SetGUID = value; MarkColumnModified("SetGUID"); }
        }

        private System.Guid? _CiscoSetGUID;
        [Column("CiscoSetGUID")]
        public System.Guid? CiscoSetGUID
        {
            get { return _CiscoSetGUID; }
            set { _CiscoSetGUID = value; MarkColumnModified("CiscoSetGUID"); }
        }

        private System.Guid? _AS5300SetGUID;
        [Column("AS5300SetGUID")]
        public System.Guid? AS5300SetGUID
        {
            get { return _AS5300SetGUID; }
            set { _AS5300SetGUID = value; MarkColumnModified("AS5300SetGUID"); }
        }

        private System.Guid? _StandardDirectoryGUID;
        [Column("StandardDirectoryGUID")]
        public System.Guid? StandardDirectoryGUID
        {
            get { return _StandardDirectoryGUID; }
            set { _StandardDirectoryGUID = value; MarkColumnModified("StandardDirectoryGUID"); }
        }

        private System.Guid? _StandardSetGUID;
        [Column("StandardSetGUID")]
        public System.Guid? StandardSetGUID
        {
            get { return _StandardSetGUID; }
            set { _StandardSetGUID = value; MarkColumnModified("StandardSetGUID"); }
        }

        /// <summary>
        /// A non-nullable int, so an unset sequence reads as 0, not null.
        /// </summary>
        private int _Connection_Sequence;
        [Column("Connection_Sequence")]
        public int Connection_Sequence
        {
            get { return _Connection_Sequence; }
            set { _Connection_Sequence = value; MarkColumnModified("Connection_Sequence"); }
        }
    }
}
