/*
 * Maps a BilledAssignmentBACAssoc row that pairs a billed assignment GUID with a billing account
 * GUID. The billing account GUID is the declared primary key, so the mapping identifies a row by
 * that value alone.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentBACAssoc")]
    [PrimaryKey("BillingAccountGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentBACAssoc : CairsDBRecord<BilledAssignmentBACAssoc>
    {
        public BilledAssignmentBACAssoc()
        {
            // Only the key gets a new GUID here. BilledAssignmentGUID is left unset, and the
            // caller must assign it.
            BillingAccountGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }
    }
}
