/*
 * Maps a CustomerCodeAccountAssoc row that pairs a customer code key with a billing account key.
 * It also holds a status code, an optional billing sequence and optional start and end dates.
 * Setters write the field and report their column through MarkColumnModified, and the constructor
 * gives each new instance its own key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeAccountAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeAccountAssoc : CairsDBRecord<CustomerCodeAccountAssoc>
    {
        public CustomerCodeAccountAssoc()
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

        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        /// <summary>
        /// A non-nullable byte status that is 0 on a new instance, and its values are not
        /// interpreted here.
        /// </summary>
        private byte _Customer_Account_Status;
        [Column("Customer_Account_Status")]
        public byte Customer_Account_Status
        {
            get { return _Customer_Account_Status; }
            set { _Customer_Account_Status = value; MarkColumnModified("Customer_Account_Status"); }
        }

        /// <summary>
        /// Nullable, so an association may have no sequence number, and null is not the same as 0.
        /// </summary>
        private int? _Billing_Sequence;
        [Column("Billing_Sequence")]
        public int? Billing_Sequence
        {
            get { return _Billing_Sequence; }
            set { _Billing_Sequence = value; MarkColumnModified("Billing_Sequence"); }
        }

        /// <summary>
        /// Non-nullable, so an unset account reads as Guid.Empty rather than null.
        /// </summary>
        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// Both dates are nullable and independent. This class does not check that the end date
        /// falls after the start date.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }
    }
}
