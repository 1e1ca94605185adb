/*
 * Maps one row of BillingUncertifiedBillsList into a serializable record. It holds a billed
 * history GUID, a billing account GUID, an optional cycle plan GUID, and the account number,
 * fiscal year and date range. Each setter stores its value and then passes its column name to
 * MarkColumnModified inherited from CairsDBRecord.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingUncertifiedBillsList")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingUncertifiedBillsList : CairsDBRecord<BillingUncertifiedBillsList>
    {
        /// <summary>
        /// The column literals here are spelled with "Guid", apart from BillingCyclePlanGUID. Each
        /// [Column] string and its MarkColumnModified string match as written.
        /// </summary>
        private System.Guid _BilledHistoryGuid;
        [Column("BilledHistoryGuid")]
        public System.Guid BilledHistoryGuid
        {
            get { return _BilledHistoryGuid; }
            set { _BilledHistoryGuid = value; MarkColumnModified("BilledHistoryGuid"); }
        }

        /// <summary>
        /// BillingAccountGuid is non-nullable, while BillingCyclePlanGUID below may be null, so a
        /// row can name an account without any cycle plan.
        /// </summary>
        private System.Guid _BillingAccountGuid;
        [Column("BillingAccountGuid")]
        public System.Guid BillingAccountGuid
        {
            get { return _BillingAccountGuid; }
            set { _BillingAccountGuid = value; MarkColumnModified("BillingAccountGuid"); }
        }

        private System.Guid? _BillingCyclePlanGUID;
        [Column("BillingCyclePlanGUID")]
        public System.Guid? BillingCyclePlanGUID
        {
            get { return _BillingCyclePlanGUID; }
            set { _BillingCyclePlanGUID = value; MarkColumnModified("BillingCyclePlanGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Fiscal_Year is text, and nothing here checks it against From_Date or To_Date.
        /// </summary>
        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// From_Date and To_Date are non-nullable. An unassigned instance holds DateTime.MinValue
        /// in both, and nothing checks their order.
        /// </summary>
        private System.DateTime _From_Date;
        [Column("From_Date")]
        public System.DateTime From_Date
        {
            get { return _From_Date; }
            set { _From_Date = value; MarkColumnModified("From_Date"); }
        }

        private System.DateTime _To_Date;
        [Column("To_Date")]
        public System.DateTime To_Date
        {
            get { return _To_Date; }
            set { _To_Date = value; MarkColumnModified("To_Date"); }
        }
    }
}
