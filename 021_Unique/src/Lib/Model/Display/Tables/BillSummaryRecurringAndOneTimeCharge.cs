/*
 * Maps one row of the BillSummaryRecurringAndOneTimeCharges table. It has the same ten columns as
 * the two single-charge summary classes. Unlike those, all three totals (one-time charge,
 * recurring charge and quantity) are decimal? here, so any of them can be null and none is cut to
 * whole numbers. Each setter stores the value and then reports the column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// As with the other summaries, the table name is plural while the class name is singular.
    /// </summary>
    [Serializable]
    [TableName("BillSummaryRecurringAndOneTimeCharges")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillSummaryRecurringAndOneTimeCharge : CairsDBRecord<BillSummaryRecurringAndOneTimeCharge>
    {
        /// <summary>
        /// int? bill count, so it can be null; the month and period dates below cannot.
        /// </summary>
        private int? _Total_Bills;
        [Column("Total_Bills")]
        public int? Total_Bills
        {
            get { return _Total_Bills; }
            set { _Total_Bills = value; MarkColumnModified("Total_Bills"); }
        }

        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// A byte, so values from 0 to 255 are accepted as they are.
        /// </summary>
        private byte _Fiscal_Month;
        [Column("Fiscal_Month")]
        public byte Fiscal_Month
        {
            get { return _Fiscal_Month; }
            set { _Fiscal_Month = value; MarkColumnModified("Fiscal_Month"); }
        }

        /// <summary>
        /// Start and end dates are non-nullable, so every instance carries both; no ordering
        /// between them is checked here.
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

        private string _Equipment_or_Service_Name;
        [Column("Equipment_or_Service_Name")]
        public string Equipment_or_Service_Name
        {
            get { return _Equipment_or_Service_Name; }
            set { _Equipment_or_Service_Name = value; MarkColumnModified("Equipment_or_Service_Name"); }
        }

        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        /// <summary>
        /// Because this total and the recurring one are both decimal?, adding them in C# gives null
        /// if either is null, for example 10.00 plus null gives null.
        /// </summary>
        private decimal? _Total_One_Time_Charge;
        [Column("Total_One_Time_Charge")]
        public decimal? Total_One_Time_Charge
        {
            get { return _Total_One_Time_Charge; }
            set { _Total_One_Time_Charge = value; MarkColumnModified("Total_One_Time_Charge"); }
        }

        private decimal? _Total_Recurring_Charge;
        [Column("Total_Recurring_Charge")]
        public decimal? Total_Recurring_Charge
        {
            get { return _Total_Recurring_Charge; }
            set { _Total_Recurring_Charge = value; MarkColumnModified("Total_Recurring_Charge"); }
        }

        /// <summary>
        /// decimal? quantity, so fractional values or null are allowed.
        /// </summary>
        private decimal? _Total_Quantity;
        [Column("Total_Quantity")]
        public decimal? Total_Quantity
        {
            get { return _Total_Quantity; }
            set { _Total_Quantity = value; MarkColumnModified("Total_Quantity"); }
        }
    }
}
