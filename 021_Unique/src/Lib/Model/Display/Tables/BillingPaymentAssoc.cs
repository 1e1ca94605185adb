/*
 * Records one payment transaction for a billing account: a transaction ID, the account, funding
 * and billing history GUIDs, the date, and whether the transaction succeeded. Each setter stores
 * its value and then passes the column name to MarkColumnModified, and the constructor generates a
 * new GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPaymenetAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPaymentAssoc : CairsDBRecord<BillingPaymentAssoc>
    {
        public BillingPaymentAssoc()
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
        /// TransactionID is a string rather than a GUID, so this class places no constraint on its
        /// format.
        /// </summary>
        private string _TransactionID;
        [Column("TransactionID")]
        public string TransactionID
        {
            get { return _TransactionID; }
            set { _TransactionID = value; MarkColumnModified("TransactionID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid _BillingAccountFundingGUID;
        [Column("BillingAccountFundingGUID")]
        public System.Guid BillingAccountFundingGUID
        {
            get { return _BillingAccountFundingGUID; }
            set { _BillingAccountFundingGUID = value; MarkColumnModified("BillingAccountFundingGUID"); }
        }

        /// <summary>
        /// All three GUID references are non-nullable, so an unset one holds Guid.Empty rather than
        /// null.
        /// </summary>
        private System.Guid _BillingHistoryGUID;
        [Column("BillingHistoryGUID")]
        public System.Guid BillingHistoryGUID
        {
            get { return _BillingHistoryGUID; }
            set { _BillingHistoryGUID = value; MarkColumnModified("BillingHistoryGUID"); }
        }

        private System.DateTime _Date;
        [Column("Date")]
        public System.DateTime Date
        {
            get { return _Date; }
            set { _Date = value; MarkColumnModified("Date"); }
        }

        /// <summary>
        /// Defaults to false, so a record saved before this is set reports an unsuccessful
        /// transaction.
        /// </summary>
        private bool _Transaction_Successful;
        [Column("Transaction_Successful")]
        public bool Transaction_Successful
        {
            get { return _Transaction_Successful; }
            set { _Transaction_Successful = value; MarkColumnModified("Transaction_Successful"); }
        }
    }
}
