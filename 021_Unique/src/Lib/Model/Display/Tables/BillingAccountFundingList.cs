/*
 * Maps BillingAccountFundingList rows. Each row carries the money and check columns found in
 * BillingAccountFunding, plus text columns: invoice and account numbers, subscriber, user name,
 * and payment location, type and method. It declares no primary key attribute and no constructor,
 * so GUID holds only what is assigned or loaded. Each setter stores its field and then passes the
 * same column string to MarkColumnModified, so renaming a column means changing it in both places.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountFundingList")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountFundingList : CairsDBRecord<BillingAccountFundingList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// This column is spelled UserGUID here but UserGuid in BillingAccountFunding, so code that
        /// copies between the two must use each class's own property.
        /// </summary>
        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// Invoice_Number and Account_Number are plain strings with no format check, so null and
        /// empty values pass straight through.
        /// </summary>
        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// The amounts mirror BillingAccountFunding: Amount_Due, Amount_Submitted and Change_Given
        /// are nullable, and Net_Payment is not. No member computes one amount from another.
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

        private decimal? _Change_Given;
        [Column("Change_Given")]
        public decimal? Change_Given
        {
            get { return _Change_Given; }
            set { _Change_Given = value; MarkColumnModified("Change_Given"); }
        }

        /// <summary>
        /// Net_Payment reads 0 on a new instance because a decimal cannot be null.
        /// </summary>
        private decimal _Net_Payment;
        [Column("Net_Payment")]
        public decimal Net_Payment
        {
            get { return _Net_Payment; }
            set { _Net_Payment = value; MarkColumnModified("Net_Payment"); }
        }

        private string _Check_Number;
        [Column("Check_Number")]
        public string Check_Number
        {
            get { return _Check_Number; }
            set { _Check_Number = value; MarkColumnModified("Check_Number"); }
        }

        /// <summary>
        /// Check_Status is a nullable byte, limited to the range 0 through 255 when it has a value.
        /// </summary>
        private byte? _Check_Status;
        [Column("Check_Status")]
        public byte? Check_Status
        {
            get { return _Check_Status; }
            set { _Check_Status = value; MarkColumnModified("Check_Status"); }
        }

        /// <summary>
        /// Payment_Location, Payment_Type and Payment_Method are text here, whereas
        /// BillingAccountFunding stores GUID references under similar names.
        /// </summary>
        private string _Payment_Location;
        [Column("Payment_Location")]
        public string Payment_Location
        {
            get { return _Payment_Location; }
            set { _Payment_Location = value; MarkColumnModified("Payment_Location"); }
        }

        private string _Payment_Type;
        [Column("Payment_Type")]
        public string Payment_Type
        {
            get { return _Payment_Type; }
            set { _Payment_Type = value; MarkColumnModified("Payment_Type"); }
        }

        private string _Payment_Method;
        [Column("Payment_Method")]
        public string Payment_Method
        {
            get { return _Payment_Method; }
            set { _Payment_Method = value; MarkColumnModified("Payment_Method"); }
        }

        private int? _Fiscal_Year;
        [Column("Fiscal_Year")]
        public int? Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        private string _Note;
        [Column("Note")]
        public string Note
        {
            get { return _Note; }
            set { _Note = value; MarkColumnModified("Note"); }
        }

        /// <summary>
        /// Subscriber and User_Name are free text columns. The setters do not check them against
        /// UserGUID or any other column.
        /// </summary>
        private string _Subscriber;
        [Column("Subscriber")]
        public string Subscriber
        {
            get { return _Subscriber; }
            set { _Subscriber = value; MarkColumnModified("Subscriber"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// Received_Date is nullable here, unlike the non-nullable DateTime in
        /// BillingAccountFunding. The time of day is held separately as text in Received_Time.
        /// </summary>
        private System.DateTime? _Received_Date;
        [Column("Received_Date")]
        public System.DateTime? Received_Date
        {
            get { return _Received_Date; }
            set { _Received_Date = value; MarkColumnModified("Received_Date"); }
        }

        /// <summary>
        /// Received_Time is a string, so this class does no time parsing or validation; its format
        /// is whatever the stored value holds.
        /// </summary>
        private string _Received_Time;
        [Column("Received_Time")]
        public string Received_Time
        {
            get { return _Received_Time; }
            set { _Received_Time = value; MarkColumnModified("Received_Time"); }
        }
    }
}
