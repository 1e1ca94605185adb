/*
 * Describes one row of BillingAccountPaymentStatus, joining the account number and type with a
 * funding GUID, an invoice number, the received date, several amount columns and check details.
 * Each property wraps a private field and passes its column name to the inherited
 * MarkColumnModified whenever it is set. No key or constructor is declared, so every field starts
 * at its type default.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountPaymentStatus")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountPaymentStatus : CairsDBRecord<BillingAccountPaymentStatus>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        /// <summary>
        /// This is non-nullable, so an unloaded instance holds Guid.Empty.
        /// </summary>
        private System.Guid _FundingGUID;
        [Column("FundingGUID")]
        public System.Guid FundingGUID
        {
            get { return _FundingGUID; }
            set { _FundingGUID = value; MarkColumnModified("FundingGUID"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        /// <summary>
        /// This date is non-nullable, so it reads DateTime.MinValue until it is set.
        /// </summary>
        private System.DateTime _Received_Date;
        [Column("Received_Date")]
        public System.DateTime Received_Date
        {
            get { return _Received_Date; }
            set { _Received_Date = value; MarkColumnModified("Received_Date"); }
        }

        /// <summary>
        /// Amount_Due, Amount_Submitted and Change_Given are nullable decimals, so a missing amount
        /// stays null rather than 0. Add them only after handling null, because a lifted addition
        /// involving null yields null.
        /// </summary>
        private decimal? _Amount_Due;
        [Column("Amount_Due")]
        public decimal? Amount_Due
        {
            get { return _Amount_Due; }
            set { _Amount_Due = value; MarkColumnModified("Amount_Due"); }
        }

        private decimal? _Amount_Submitted;
        [Column("Amount_Submitted")]
        public decimal? Amount_Submitted
        {
            get { return _Amount_Submitted; }
            set { _Amount_Submitted = value; MarkColumnModified("Amount_Submitted"); }
        }

        /// <summary>
        /// Net_Payment is the only non-nullable amount, so it reads 0 when unset and cannot
        /// represent a missing value.
        /// </summary>
        private decimal _Net_Payment;
        [Column("Net_Payment")]
        public decimal Net_Payment
        {
            get { return _Net_Payment; }
            set { _Net_Payment = value; MarkColumnModified("Net_Payment"); }
        }

        private decimal? _Change_Given;
        [Column("Change_Given")]
        public decimal? Change_Given
        {
            get { return _Change_Given; }
            set { _Change_Given = value; MarkColumnModified("Change_Given"); }
        }

        /// <summary>
        /// Check_Number is a string, so leading zeros and letters are kept exactly as given.
        /// </summary>
        private string _Check_Number;
        [Column("Check_Number")]
        public string Check_Number
        {
            get { return _Check_Number; }
            set { _Check_Number = value; MarkColumnModified("Check_Number"); }
        }

        /// <summary>
        /// This is a nullable byte, so null and 0 are distinct states.
        /// </summary>
        private byte? _Check_Status;
        [Column("Check_Status")]
        public byte? Check_Status
        {
            get { return _Check_Status; }
            set { _Check_Status = value; MarkColumnModified("Check_Status"); }
        }
    }
}
