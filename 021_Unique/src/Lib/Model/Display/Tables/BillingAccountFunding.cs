/*
 * Maps one BillingAccountFunding row. The columns cover the billing account, a billed history
 * GUID, a user GUID, and GUID references for payment type, method and location, followed by
 * receipt, amount, check, fiscal year and note columns. The GUID key is generated in the
 * constructor because AutoIncrement is off. Each setter stores its field and then passes the
 * matching column string to MarkColumnModified. [Serializable] acts on the private backing fields,
 * so renaming a field changes the serialized form, while the Column attribute controls the
 * database name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountFunding")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountFunding : CairsDBRecord<BillingAccountFunding>
    {
        public BillingAccountFunding()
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

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// BilledHistoryGUID is nullable, so a funding row does not have to reference a billed
        /// history row.
        /// </summary>
        private System.Guid? _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// The column string here is UserGuid in mixed case, while BillingAccountFundingList spells
        /// it UserGUID. Each setter's MarkColumnModified argument must stay identical to its own
        /// Column attribute.
        /// </summary>
        private System.Guid? _UserGuid;
        [Column("UserGuid")]
        public System.Guid? UserGuid
        {
            get { return _UserGuid; }
            set { _UserGuid = value; MarkColumnModified("UserGuid"); }
        }

        /// <summary>
        /// Type, method and location are held as GUID references here, unlike
        /// BillingAccountFundingList, which carries Payment_Type, Payment_Method and
        /// Payment_Location as text.
        /// </summary>
        private System.Guid? _Payment_Type_GUID;
        [Column("Payment_Type_GUID")]
        public System.Guid? Payment_Type_GUID
        {
            get { return _Payment_Type_GUID; }
            set { _Payment_Type_GUID = value; MarkColumnModified("Payment_Type_GUID"); }
        }

        private System.Guid? _Payment_Method_GUID;
        [Column("Payment_Method_GUID")]
        public System.Guid? Payment_Method_GUID
        {
            get { return _Payment_Method_GUID; }
            set { _Payment_Method_GUID = value; MarkColumnModified("Payment_Method_GUID"); }
        }

        private System.Guid? _Payment_Location_GUID;
        [Column("Payment_Location_GUID")]
        public System.Guid? Payment_Location_GUID
        {
            get { return _Payment_Location_GUID; }
            set { _Payment_Location_GUID = value; MarkColumnModified("Payment_Location_GUID"); }
        }

        private string _Receipt_Number;
        [Column("Receipt_Number")]
        public string Receipt_Number
        {
            get { return _Receipt_Number; }
            set { _Receipt_Number = value; MarkColumnModified("Receipt_Number"); }
        }

        /// <summary>
        /// Received_Date is a non-nullable DateTime, so an unset record holds DateTime.MinValue.
        /// BillingAccountFundingList declares the same name as DateTime?.
        /// </summary>
        private System.DateTime _Received_Date;
        [Column("Received_Date")]
        public System.DateTime Received_Date
        {
            get { return _Received_Date; }
            set { _Received_Date = value; MarkColumnModified("Received_Date"); }
        }

        /// <summary>
        /// The three money amounts are nullable decimals. No member here computes one amount from
        /// another, so each is stored exactly as assigned or loaded.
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
        /// Net_Payment is non-nullable, so it reads 0 until set, unlike the nullable amounts above
        /// it.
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
        /// Check_Status is a nullable byte, so any stored status must fit in the range 0 to 255.
        /// </summary>
        private byte? _Check_Status;
        [Column("Check_Status")]
        public byte? Check_Status
        {
            get { return _Check_Status; }
            set { _Check_Status = value; MarkColumnModified("Check_Status"); }
        }

        /// <summary>
        /// Fiscal_Year is a nullable int, and its setter applies no range check.
        /// </summary>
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
    }
}
