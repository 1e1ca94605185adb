/*
 * Maps one row of BillingRunVendorCallTotalsAggregate into a serializable record with a billing
 * run GUID and three nullable totals. Each setter stores its value and then reports its column to
 * the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingRunVendorCallTotalsAggregate")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRunVendorCallTotalsAggregate : CairsDBRecord<BillingRunVendorCallTotalsAggregate>
    {
        /// <summary>
        /// Only BillingRunGUID is non-nullable. The call count is an int and both costs are
        /// decimals, and each of them may be null.
        /// </summary>
        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        private int? _Total_Calls;
        [Column("Total_Calls")]
        public int? Total_Calls
        {
            get { return _Total_Calls; }
            set { _Total_Calls = value; MarkColumnModified("Total_Calls"); }
        }

        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        private decimal? _Total_Foreign_Currency_Cost;
        [Column("Total_Foreign_Currency_Cost")]
        public decimal? Total_Foreign_Currency_Cost
        {
            get { return _Total_Foreign_Currency_Cost; }
            set { _Total_Foreign_Currency_Cost = value; MarkColumnModified("Total_Foreign_Currency_Cost"); }
        }
    }
}
