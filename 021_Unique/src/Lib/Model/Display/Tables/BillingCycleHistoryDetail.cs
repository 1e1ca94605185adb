/*
 * Links a billing cycle run to one billed history entry through two GUID columns in
 * BillingCycleHistoryDetail. With no key attribute or constructor, both GUIDs come only from
 * callers, and each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingCycleHistoryDetail")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingCycleHistoryDetail : CairsDBRecord<BillingCycleHistoryDetail>
    {
        private System.Guid _BillingCycleHistoryGUID;
        [Column("BillingCycleHistoryGUID")]
        public System.Guid BillingCycleHistoryGUID
        {
            get { return _BillingCycleHistoryGUID; }
            set { _BillingCycleHistoryGUID = value; MarkColumnModified("BillingCycleHistoryGUID"); }
        }

        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }
    }
}
