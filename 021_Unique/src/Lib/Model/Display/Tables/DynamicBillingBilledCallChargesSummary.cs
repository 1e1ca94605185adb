/*
 * Maps rows of DynamicBillingBilledCallChargesSummary. For a billing period, each row holds a
 * directory number and a commercial number with a total cost, a foreign-currency total, a record
 * count, and site and account references. It declares no primary key and no constructor. Each
 * property is a private field plus a setter that stores the value and then calls
 * MarkColumnModified with the column name, marking the column even if the value did not change.
 * Nullable types mark the columns a row may leave empty; the period dates and BillingPeriodGUID
 * are non-nullable.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DynamicBillingBilledCallChargesSummary")]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicBillingBilledCallChargesSummary : CairsDBRecord<DynamicBillingBilledCallChargesSummary>
    {
        /// <summary>
        /// Both period dates are non-nullable. If they are never set, they stay DateTime.MinValue
        /// rather than null.
        /// </summary>
        private System.DateTime _Billing_Period_Start_Date;
        [Column("Billing_Period_Start_Date")]
        public System.DateTime Billing_Period_Start_Date
        {
            get { return _Billing_Period_Start_Date; }
            set { _Billing_Period_Start_Date = value; MarkColumnModified("Billing_Period_Start_Date"); }
        }

        private System.DateTime _Billing_Period_End_Date;
        [Column("Billing_Period_End_Date")]
        public System.DateTime Billing_Period_End_Date
        {
            get { return _Billing_Period_End_Date; }
            set { _Billing_Period_End_Date = value; MarkColumnModified("Billing_Period_End_Date"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Commercial_Number;
        [Column("Commercial_Number")]
        public string Commercial_Number
        {
            get { return _Commercial_Number; }
            set { _Commercial_Number = value; MarkColumnModified("Commercial_Number"); }
        }

        /// <summary>
        /// decimal? keeps a missing cost (null) apart from a cost of 0. In C#, 5m + null on
        /// decimal? gives null, so summing these values needs GetValueOrDefault or a null check.
        /// </summary>
        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        private decimal? _Foreign_Currency_Total_Cost;
        [Column("Foreign_Currency_Total_Cost")]
        public decimal? Foreign_Currency_Total_Cost
        {
            get { return _Foreign_Currency_Total_Cost; }
            set { _Foreign_Currency_Total_Cost = value; MarkColumnModified("Foreign_Currency_Total_Cost"); }
        }

        /// <summary>
        /// This is a nullable count, so null is not the same as 0 records.
        /// </summary>
        private int? _Total_Records;
        [Column("Total_Records")]
        public int? Total_Records
        {
            get { return _Total_Records; }
            set { _Total_Records = value; MarkColumnModified("Total_Records"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// This is the only Guid in the class that is not nullable, so an unset value is Guid.Empty
        /// rather than null.
        /// </summary>
        private System.Guid _BillingPeriodGUID;
        [Column("BillingPeriodGUID")]
        public System.Guid BillingPeriodGUID
        {
            get { return _BillingPeriodGUID; }
            set { _BillingPeriodGUID = value; MarkColumnModified("BillingPeriodGUID"); }
        }

        /// <summary>
        /// This is nullable, so a row can carry no value here at all.
        /// </summary>
        private System.Guid? _RebilledBillingPeriodGUID;
        [Column("RebilledBillingPeriodGUID")]
        public System.Guid? RebilledBillingPeriodGUID
        {
            get { return _RebilledBillingPeriodGUID; }
            set { _RebilledBillingPeriodGUID = value; MarkColumnModified("RebilledBillingPeriodGUID"); }
        }
    }
}
