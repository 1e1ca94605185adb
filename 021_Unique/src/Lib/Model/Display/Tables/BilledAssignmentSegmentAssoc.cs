/*
 * Maps a row of BilledAssignmentSegmentAssoc through NPoco, linking a BilledAssignmentGUID to a
 * SegmentGUID. SegmentGUID is the primary key, and the database does not generate it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentSegmentAssoc")]
    [PrimaryKey("SegmentGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentSegmentAssoc : CairsDBRecord<BilledAssignmentSegmentAssoc>
    {
        /// <summary>
        /// A fresh SegmentGUID is produced for every new object. Because it passes through the
        /// setter, the key column counts as modified from construction onward.
        /// </summary>
        public BilledAssignmentSegmentAssoc()
        {
            SegmentGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _SegmentGUID;
        [Column("SegmentGUID")]
        public System.Guid SegmentGUID
        {
            get { return _SegmentGUID; }
            set { _SegmentGUID = value; MarkColumnModified("SegmentGUID"); }
        }
    }
}
