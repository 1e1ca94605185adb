/*
 * Maps one row of BillingRunVendorCallNumberChargeTotals into a serializable record. Every setter
 * stores its value and then reports the column name to the inherited MarkColumnModified. The
 * columns carry one billing run's totals per account, organization and customer code, with call
 * count and cost in two currency columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [ExplicitColumns] maps only the [Column] properties below. No [PrimaryKey] is declared, so
    /// nothing here marks which columns identify a row.
    /// </summary>
    [Serializable]
    [TableName("BillingRunVendorCallNumberChargeTotals")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRunVendorCallNumberChargeTotal : CairsDBRecord<BillingRunVendorCallNumberChargeTotal>
    {
        /// <summary>
        /// BillingRunGUID is the only non-nullable value in this record. Every total below may be
        /// null.
        /// </summary>
        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        /// <summary>
        /// Total_Calls is a nullable int, so a count is limited to int's range, and null stays
        /// distinct from zero.
        /// </summary>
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
