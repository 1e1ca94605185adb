/*
 * Represents one negative-balance transfer against a billing account: when it happened, the
 * account GUID, the cost moved as a base amount and optionally as a foreign-currency amount, and a
 * byte status. Setters write the field and then pass the column name to MarkColumnModified, and
 * the constructor creates a new GUID primary key for every instance.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingFundedProgramNegativeBalanceTransfer")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingFundedProgramNegativeBalanceTransfer : CairsDBRecord<BillingFundedProgramNegativeBalanceTransfer>
    {
        public BillingFundedProgramNegativeBalanceTransfer()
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

        private System.DateTime _Date_of_Transfer;
        [Column("Date_of_Transfer")]
        public System.DateTime Date_of_Transfer
        {
            get { return _Date_of_Transfer; }
            set { _Date_of_Transfer = value; MarkColumnModified("Date_of_Transfer"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private decimal _Transferred_Cost;
        [Column("Transferred_Cost")]
        public decimal Transferred_Cost
        {
            get { return _Transferred_Cost; }
            set { _Transferred_Cost = value; MarkColumnModified("Transferred_Cost"); }
        }

        /// <summary>
        /// Transferred_Cost always has a value, while the foreign-currency amount is nullable; null
        /// means no foreign amount was stored, which differs from a stored 0.
        /// </summary>
        private decimal? _Foreign_Currency_Transferred_Cost;
        [Column("Foreign_Currency_Transferred_Cost")]
        public decimal? Foreign_Currency_Transferred_Cost
        {
            get { return _Foreign_Currency_Transferred_Cost; }
            set { _Foreign_Currency_Transferred_Cost = value; MarkColumnModified("Foreign_Currency_Transferred_Cost"); }
        }

        /// <summary>
        /// Status is a byte that starts at 0 on a new record; this class gives its values no
        /// meaning.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }
    }
}
