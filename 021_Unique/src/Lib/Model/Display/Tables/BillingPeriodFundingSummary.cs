/*
 * Maps rows of BillingPeriodFundingSummary, which pair a funded program and customer code within a
 * billing period with allotment and charged totals. It follows the NPoco pattern of the other
 * display tables, mapping only [Column] properties and having each setter report its column name
 * to MarkColumnModified. Like BillingPeriodFV50ByFunded, it declares no primary key and no
 * constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPeriodFundingSummary")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodFundingSummary : CairsDBRecord<BillingPeriodFundingSummary>
    {
        private System.Guid _BillingPeriodGUID;
        [Column("BillingPeriodGUID")]
        public System.Guid BillingPeriodGUID
        {
            get { return _BillingPeriodGUID; }
            set { _BillingPeriodGUID = value; MarkColumnModified("BillingPeriodGUID"); }
        }

        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

        /// <summary>
        /// CustomerCodeGUID is nullable while Customer_Code is a separate string, so a row can
        /// carry the code text without a key; nothing here keeps the two in agreement.
        /// </summary>
        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        /// <summary>
        /// Allotment and Available_Allotment are non-nullable and read 0 when unset. Charged_Amount
        /// is decimal? and stays null unless assigned, so totals built over it must handle null.
        /// </summary>
        private decimal _Allotment;
        [Column("Allotment")]
        public decimal Allotment
        {
            get { return _Allotment; }
            set { _Allotment = value; MarkColumnModified("Allotment"); }
        }

        private decimal _Available_Allotment;
        [Column("Available_Allotment")]
        public decimal Available_Allotment
        {
            get { return _Available_Allotment; }
            set { _Available_Allotment = value; MarkColumnModified("Available_Allotment"); }
        }

        private decimal? _Charged_Amount;
        [Column("Charged_Amount")]
        public decimal? Charged_Amount
        {
            get { return _Charged_Amount; }
            set { _Charged_Amount = value; MarkColumnModified("Charged_Amount"); }
        }
    }
}
