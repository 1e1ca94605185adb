/*
 * Maps rows of the DynamicEnhancedBilledVendorCallRejected table to objects. The shape matches
 * DynamicEnhancedBilledVendorCallChargeRejected except for an item column in place of the
 * directory number and a Total_Calls count. Each setter stores its value and then reports the
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DynamicEnhancedBilledVendorCallRejected")]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicEnhancedBilledVendorCallRejected : CairsDBRecord<DynamicEnhancedBilledVendorCallRejected>
    {
        /// <summary>
        /// A nullable account reference, so a missing link is held as null.
        /// </summary>
        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// Free text with no format or length check in this class.
        /// </summary>
        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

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
        /// Both totals are nullable, so null stays distinct from a count or cost of 0. Aggregating
        /// code must choose how to treat null.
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
    }
}
