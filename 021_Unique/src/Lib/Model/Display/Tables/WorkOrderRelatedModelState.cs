/*
 * Maps WorkOrderRelatedModelStates rows, each keyed by RelatedRecordGUID and holding a byte-array
 * hash and an int size. The constructor assigns a fresh key with Guid.NewGuid, so a new object
 * carries its key before insert without the database generating one.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderRelatedModelStates")]
    [PrimaryKey("RelatedRecordGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderRelatedModelState : CairsDBRecord<WorkOrderRelatedModelState>
    {
        public WorkOrderRelatedModelState()
        {
            RelatedRecordGUID = Guid.NewGuid();
        }

        private System.Guid _RelatedRecordGUID;
        [Column("RelatedRecordGUID")]
        public System.Guid RelatedRecordGUID
        {
            get { return _RelatedRecordGUID; }
            set { _RelatedRecordGUID = value; MarkColumnModified("RelatedRecordGUID"); }
        }

        /// <summary>
        /// The setter stores the array reference; changing its elements in place bypasses the
        /// setter, so MarkColumnModified is not called for such a change.
        /// </summary>
        private byte[] _ModelStateHash;
        [Column("ModelStateHash")]
        public byte[] ModelStateHash
        {
            get { return _ModelStateHash; }
            set { _ModelStateHash = value; MarkColumnModified("ModelStateHash"); }
        }

        private int _ModelStateSize;
        [Column("ModelStateSize")]
        public int ModelStateSize
        {
            get { return _ModelStateSize; }
            set { _ModelStateSize = value; MarkColumnModified("ModelStateSize"); }
        }
    }
}
