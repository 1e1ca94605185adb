/*
 * Marks an imported call as rebilled by pairing its BillingPeriodImportedCallGUID with a billing
 * run GUID, each setter flagging its column modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingImportedCallRebilled")]
    [PrimaryKey("BillingPeriodImportedCallGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingImportedCallRebilled : CairsDBRecord<BillingImportedCallRebilled>
    {
        public BillingImportedCallRebilled()
        {
            // Unlike the other records here, the key is BillingPeriodImportedCallGUID, so the
            // constructor fills that column with a new GUID; to record a specific call, overwrite
            // it with that call's GUID before saving.
            BillingPeriodImportedCallGUID = Guid.NewGuid();
        }

        private System.Guid _BillingPeriodImportedCallGUID;
        [Column("BillingPeriodImportedCallGUID")]
        public System.Guid BillingPeriodImportedCallGUID
        {
            get { return _BillingPeriodImportedCallGUID; }
            set { _BillingPeriodImportedCallGUID = value; MarkColumnModified("BillingPeriodImportedCallGUID"); }
        }

        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }
    }
}
