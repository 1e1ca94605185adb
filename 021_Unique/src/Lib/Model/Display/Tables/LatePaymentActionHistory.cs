/*
 * Maps one LatePaymentActionHistory row, which records that a late-payment action was applied to a
 * billing account on a given date. The key is generated in the constructor, and each setter calls
 * MarkColumnModified with its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("LatePaymentActionHistory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class LatePaymentActionHistory : CairsDBRecord<LatePaymentActionHistory>
    {
        public LatePaymentActionHistory()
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
        /// Only the link to the action is nullable. BillingAccountGUID and Action_Date are value
        /// types that cannot hold null, so every history row carries some value for both.
        /// </summary>
        private System.Guid? _LatePaymentActionGUID;
        [Column("LatePaymentActionGUID")]
        public System.Guid? LatePaymentActionGUID
        {
            get { return _LatePaymentActionGUID; }
            set { _LatePaymentActionGUID = value; MarkColumnModified("LatePaymentActionGUID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// Action_Date is stored as a DateTime, and this class does no time-zone conversion on it.
        /// </summary>
        private System.DateTime _Action_Date;
        [Column("Action_Date")]
        public System.DateTime Action_Date
        {
            get { return _Action_Date; }
            set { _Action_Date = value; MarkColumnModified("Action_Date"); }
        }
    }
}
