/*
 * Holds one row of BillingCycleHistoryDetailList. Beyond the cycle and billed-history GUID pair,
 * the row adds the billing account with its number and type, the billed date range, and nullable
 * totals for payments and each charge kind. No key attribute or constructor is declared, so the
 * class only carries values, and every GUID must be supplied by the caller or the data layer. Each
 * setter stores its field and then names its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingCycleHistoryDetailList")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingCycleHistoryDetailList : CairsDBRecord<BillingCycleHistoryDetailList>
    {
        private System.Guid _BillingCycleHistoryGUID;
        [Column("BillingCycleHistoryGUID")]
        public System.Guid BillingCycleHistoryGUID
        {
            get { return _BillingCycleHistoryGUID; }
            set { _BillingCycleHistoryGUID = value; MarkColumnModified("BillingCycleHistoryGUID"); }
        }

        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Account_Type is a byte here, as it is in BillingCycleHistory, so the two can be compared
        /// directly without conversion.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        /// <summary>
        /// Bill_From_Date and Bill_To_Date are non-nullable, and nothing here checks that the from
        /// date is not after the to date.
        /// </summary>
        private System.DateTime _Bill_From_Date;
        [Column("Bill_From_Date")]
        public System.DateTime Bill_From_Date
        {
            get { return _Bill_From_Date; }
            set { _Bill_From_Date = value; MarkColumnModified("Bill_From_Date"); }
        }

        private System.DateTime _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        /// <summary>
        /// The totals are decimal?, so a missing amount stays null instead of becoming 0. No total
        /// across them is computed here. Because decimal? addition with a null gives null, a 10.00
        /// payment plus a null call charge sums to null unless the caller handles nulls explicitly.
        /// </summary>
        private decimal? _Total_Payment;
        [Column("Total_Payment")]
        public decimal? Total_Payment
        {
            get { return _Total_Payment; }
            set { _Total_Payment = value; MarkColumnModified("Total_Payment"); }
        }

        private decimal? _Total_OneTime_Charge;
        [Column("Total_OneTime_Charge")]
        public decimal? Total_OneTime_Charge
        {
            get { return _Total_OneTime_Charge; }
            set { _Total_OneTime_Charge = value; MarkColumnModified("Total_OneTime_Charge"); }
        }

        private decimal? _Total_Recurring_Charge;
        [Column("Total_Recurring_Charge")]
        public decimal? Total_Recurring_Charge
        {
            get { return _Total_Recurring_Charge; }
            set { _Total_Recurring_Charge = value; MarkColumnModified("Total_Recurring_Charge"); }
        }

        private decimal? _Total_Call_Charge;
        [Column("Total_Call_Charge")]
        public decimal? Total_Call_Charge
        {
            get { return _Total_Call_Charge; }
            set { _Total_Call_Charge = value; MarkColumnModified("Total_Call_Charge"); }
        }

        /// <summary>
        /// The adjustment charge is stored apart from the other charge totals, and no sign rule is
        /// applied to it here.
        /// </summary>
        private decimal? _Total_Adjustment_Charge;
        [Column("Total_Adjustment_Charge")]
        public decimal? Total_Adjustment_Charge
        {
            get { return _Total_Adjustment_Charge; }
            set { _Total_Adjustment_Charge = value; MarkColumnModified("Total_Adjustment_Charge"); }
        }
    }
}
