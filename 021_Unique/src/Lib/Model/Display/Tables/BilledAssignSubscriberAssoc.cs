/*
 * Maps the BilledAssignmentSubscriberAssoc table, which links a billed assignment GUID to a
 * subscriber GUID. SubscriberGUID is the declared primary key, and the constructor fills it with a
 * new GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false means the key value comes from this object, not from the database,
    /// which is why the constructor generates one.
    /// </summary>
    [Serializable]
    [TableName("BilledAssignmentSubscriberAssoc")]
    [PrimaryKey("SubscriberGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignSubscriberAssoc : CairsDBRecord<BilledAssignSubscriberAssoc>
    {
        /// <summary>
        /// The constructor sets only SubscriberGUID; BilledAssignmentGUID must still be assigned by
        /// the caller before the link means anything.
        /// </summary>
        public BilledAssignSubscriberAssoc()
        {
            // This assignment goes through the setter, so the key column is reported to
            // MarkColumnModified as soon as the object is built.
            SubscriberGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }
    }
}
