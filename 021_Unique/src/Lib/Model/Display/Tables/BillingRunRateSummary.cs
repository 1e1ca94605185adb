/*
 * Maps one row of BillingRunRateSummary, pairing a billing run GUID and a billing currency string
 * with an exchange rate, a total amount and a foreign-currency total amount. All three amounts are
 * nullable decimals. Each setter stores the value before calling MarkColumnModified with its
 * column name. No PrimaryKey attribute is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingRunRateSummary")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRunRateSummary : CairsDBRecord<BillingRunRateSummary>
    {
        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        private string _Billing_Currency;
        [Column("Billing_Currency")]
        public string Billing_Currency
        {
            get { return _Billing_Currency; }
            set { _Billing_Currency = value; MarkColumnModified("Billing_Currency"); }
        }

        /// <summary>
        /// Exchange_Rate may be null, and lifted decimal operators then give null for any
        /// arithmetic with it; for example, 100m * (decimal?)null is null, not 0.
        /// </summary>
        private decimal? _Exchange_Rate;
        [Column("Exchange_Rate")]
        public decimal? Exchange_Rate
        {
            get { return _Exchange_Rate; }
            set { _Exchange_Rate = value; MarkColumnModified("Exchange_Rate"); }
        }

        private decimal? _Total_Amount;
        [Column("Total_Amount")]
        public decimal? Total_Amount
        {
            get { return _Total_Amount; }
            set { _Total_Amount = value; MarkColumnModified("Total_Amount"); }
        }

        /// <summary>
        /// Held apart from Total_Amount, so the two totals are never derived from each other inside
        /// this class.
        /// </summary>
        private decimal? _Foreign_Currency_Total_Amount;
        [Column("Foreign_Currency_Total_Amount")]
        public decimal? Foreign_Currency_Total_Amount
        {
            get { return _Foreign_Currency_Total_Amount; }
            set { _Foreign_Currency_Total_Amount = value; MarkColumnModified("Foreign_Currency_Total_Amount"); }
        }
    }
}
