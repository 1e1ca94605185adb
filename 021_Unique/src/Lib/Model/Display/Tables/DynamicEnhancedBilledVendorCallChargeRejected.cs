/*
 * Maps rows of the DynamicEnhancedBilledVendorCallChargeRejected table to objects, each holding an
 * optional account reference, a directory number, a fiscal-year name, billing bounds and nullable
 * count and cost totals. Setters store the value and then pass the column name to
 * MarkColumnModified. There is no key attribute and no constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DynamicEnhancedBilledVendorCallChargeRejected")]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicEnhancedBilledVendorCallChargeRejected : CairsDBRecord<DynamicEnhancedBilledVendorCallChargeRejected>
    {
        /// <summary>
        /// Nullable, so a row may have no account link. The value is not checked against any
        /// account here.
        /// </summary>
        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        /// <summary>
        /// Both bounds are non-nullable and read DateTime.MinValue until set. Their order is not
        /// validated.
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

        /// <summary>
        /// An int? count kept apart from the decimal? cost below. Either may be null on its own.
        /// </summary>
        private int? _Total_Call_Charges;
        [Column("Total_Call_Charges")]
        public int? Total_Call_Charges
        {
            get { return _Total_Call_Charges; }
            set { _Total_Call_Charges = value; MarkColumnModified("Total_Call_Charges"); }
        }

        /// <summary>
        /// Nullable decimal, so callers adding costs across rows need to handle null as well as 0.
        /// </summary>
        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }
    }
}
