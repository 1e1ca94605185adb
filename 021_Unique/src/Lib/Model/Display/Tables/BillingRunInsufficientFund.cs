/*
 * Maps a BillingRunInsufficientFunds row (the class name drops the final s) that records an
 * insufficient-funds amount for a customer code GUID within a billing run. As in BillingRunEmail,
 * the key GUID comes from Guid.NewGuid() in the constructor rather than from the database. Each
 * setter hands its column name to MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingRunInsufficientFunds")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRunInsufficientFund : CairsDBRecord<BillingRunInsufficientFund>
    {
        public BillingRunInsufficientFund()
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

        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        /// <summary>
        /// A plain decimal, so an instance whose amount is never set reports 0 rather than null.
        /// </summary>
        private decimal _Insufficient_Funds;
        [Column("Insufficient_Funds")]
        public decimal Insufficient_Funds
        {
            get { return _Insufficient_Funds; }
            set { _Insufficient_Funds = value; MarkColumnModified("Insufficient_Funds"); }
        }
    }
}
