/*
 * Maps a BillingRunInsufficientFundsDetails row that places a customer's insufficient-funds amount
 * next to the customer code text, the billing period GUID and that period's start and end dates.
 * It declares no PrimaryKey and has only the default constructor, unlike
 * BillingRunInsufficientFund, so GUID stays unset until it is assigned. Every setter stores the
 * value and then calls MarkColumnModified with the matching column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingRunInsufficientFundsDetails")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRunInsufficientFundsDetail : CairsDBRecord<BillingRunInsufficientFundsDetail>
    {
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
        /// Holds the customer code as text next to the CustomerCodeGUID above, so both forms travel
        /// in one row.
        /// </summary>
        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        private decimal _Insufficient_Funds;
        [Column("Insufficient_Funds")]
        public decimal Insufficient_Funds
        {
            get { return _Insufficient_Funds; }
            set { _Insufficient_Funds = value; MarkColumnModified("Insufficient_Funds"); }
        }

        private System.Guid _BillingPeriodGUID;
        [Column("BillingPeriodGUID")]
        public System.Guid BillingPeriodGUID
        {
            get { return _BillingPeriodGUID; }
            set { _BillingPeriodGUID = value; MarkColumnModified("BillingPeriodGUID"); }
        }

        /// <summary>
        /// Billing_Start_Date and Billing_End_Date are non-nullable, unlike Activity_Date in the
        /// email tables, so an instance always holds a value for each; when never set, each holds
        /// DateTime.MinValue.
        /// </summary>
        private System.DateTime _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }
    }
}
