/*
 * Maps one row of BilledHistoryCertifyAssoc, pairing a BilledHistoryGUID, which is the declared
 * primary key, with a BillCertifyGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledHistoryCertifyAssoc")]
    [PrimaryKey("BilledHistoryGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledHistoryCertifyAssoc : CairsDBRecord<BilledHistoryCertifyAssoc>
    {
        /// <summary>
        /// Because the key is not auto-incremented, the constructor fills BilledHistoryGUID with a
        /// new Guid. To link an existing billed history, that value has to be replaced.
        /// </summary>
        public BilledHistoryCertifyAssoc()
        {
            BilledHistoryGUID = Guid.NewGuid();
        }

        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        private System.Guid _BillCertifyGUID;
        [Column("BillCertifyGUID")]
        public System.Guid BillCertifyGUID
        {
            get { return _BillCertifyGUID; }
            set { _BillCertifyGUID = value; MarkColumnModified("BillCertifyGUID"); }
        }
    }
}
