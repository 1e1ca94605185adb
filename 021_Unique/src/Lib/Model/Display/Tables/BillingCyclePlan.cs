/*
 * Maps a scheduled billing cycle to the BillingCyclePlan table, keyed on a GUID that the
 * constructor generates. The row holds a sequence number, the covered date range, the billing and
 * due dates and an account type. All dates are non-nullable DateTime values, and each setter
 * stores its field and then names its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingCyclePlan")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingCyclePlan : CairsDBRecord<BillingCyclePlan>
    {
        public BillingCyclePlan()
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
        /// Sequence is a byte, so it can range only from 0 to 255. Nothing here keeps it unique or
        /// in step with the dates.
        /// </summary>
        private byte _Sequence;
        [Column("Sequence")]
        public byte Sequence
        {
            get { return _Sequence; }
            set { _Sequence = value; MarkColumnModified("Sequence"); }
        }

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

        /// <summary>
        /// This class does not enforce any order among From_Date, To_Date, Billing_Date and
        /// Due_Date. A due date before the billing date would be stored as given.
        /// </summary>
        private System.DateTime _Billing_Date;
        [Column("Billing_Date")]
        public System.DateTime Billing_Date
        {
            get { return _Billing_Date; }
            set { _Billing_Date = value; MarkColumnModified("Billing_Date"); }
        }

        private System.DateTime _Due_Date;
        [Column("Due_Date")]
        public System.DateTime Due_Date
        {
            get { return _Due_Date; }
            set { _Due_Date = value; MarkColumnModified("Due_Date"); }
        }

        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }
    }
}
