/*
 * Maps a BilledAssignmentCustomerCodeAssoc row that pairs a billed assignment GUID with a customer
 * code GUID. The customer code GUID is the declared primary key, so the mapping identifies a row
 * by the customer code.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentCustomerCodeAssoc")]
    [PrimaryKey("CustomerCodeGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentCustomerCodeAssoc : CairsDBRecord<BilledAssignmentCustomerCodeAssoc>
    {
        public BilledAssignmentCustomerCodeAssoc()
        {
            // Only CustomerCodeGUID is generated. The caller has to assign BilledAssignmentGUID.
            CustomerCodeGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }
    }
}
