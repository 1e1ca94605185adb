/*
 * Maps rows of the UnofficialBillSummaryByNumber source onto objects that carry identifying text,
 * item fields, cycle bounds, charge and payment totals, balances and call usage. The class
 * computes nothing, so every total and balance arrives as the source supplies it. Each setter
 * writes its backing field and then reports the column name to MarkColumnModified on the
 * CairsDBRecord base. UnofficialBillSummaryBySubscriber declares the same columns with the same
 * types, except that it has no Item_Number_or_Name or Item_Type.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute is given, unlike the activity log types below that declare GUID as a
    /// non-incrementing key.
    /// </summary>
    [Serializable]
    [TableName("UnofficialBillSummaryByNumber")]
    [ExplicitColumns]
    [DisplayModel]
    public class UnofficialBillSummaryByNumber : CairsDBRecord<UnofficialBillSummaryByNumber>
    {
        /// <summary>
        /// GUID and BilledHistoryGUID are non-nullable here, unlike the Guid? ids in
        /// UnofficialAccountBillingListView, so they hold a value once assigned. The spelling
        /// BilledHistoryGUID differs from BillingHistoryGUID there, and each Column string must
        /// match its own source exactly.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Category;
        [Column("Category")]
        public string Category
        {
            get { return _Category; }
            set { _Category = value; MarkColumnModified("Category"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// Item_Type is a nullable byte: either null or a value from 0 to 255.
        /// </summary>
        private byte? _Item_Type;
        [Column("Item_Type")]
        public byte? Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        /// <summary>
        /// Fiscal_Year is text, so equality and sorting compare characters. Extra spaces or leading
        /// zeros make two values differ.
        /// </summary>
        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// Bill_Sequence is a byte, so it cannot exceed 255. An explicit cast from a larger int
        /// wraps in the default unchecked context: (byte)256 gives 0 and (byte)300 gives 44.
        /// </summary>
        private byte _Bill_Sequence;
        [Column("Bill_Sequence")]
        public byte Bill_Sequence
        {
            get { return _Bill_Sequence; }
            set { _Bill_Sequence = value; MarkColumnModified("Bill_Sequence"); }
        }

        /// <summary>
        /// The cycle bounds are four separate nullable ints, and the setters do no range check, so
        /// values such as 0 or 13 are stored unchanged. None of these fields holds a year.
        /// </summary>
        private int? _Cycle_Start_Month;
        [Column("Cycle_Start_Month")]
        public int? Cycle_Start_Month
        {
            get { return _Cycle_Start_Month; }
            set { _Cycle_Start_Month = value; MarkColumnModified("Cycle_Start_Month"); }
        }

        private int? _Cycle_Start_Day;
        [Column("Cycle_Start_Day")]
        public int? Cycle_Start_Day
        {
            get { return _Cycle_Start_Day; }
            set { _Cycle_Start_Day = value; MarkColumnModified("Cycle_Start_Day"); }
        }

        private int? _Cycle_End_Month;
        [Column("Cycle_End_Month")]
        public int? Cycle_End_Month
        {
            get { return _Cycle_End_Month; }
            set { _Cycle_End_Month = value; MarkColumnModified("Cycle_End_Month"); }
        }

        private int? _Cycle_End_Day;
        [Column("Cycle_End_Day")]
        public int? Cycle_End_Day
        {
            get { return _Cycle_End_Day; }
            set { _Cycle_End_Day = value; MarkColumnModified("Cycle_End_Day"); }
        }

        /// <summary>
        /// The totals are decimal?. Adding them with + yields null if any operand is null: 10.00m +
        /// null is null, not 10.00. Use GetValueOrDefault() where a missing total should count as
        /// zero.
        /// </summary>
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

        private decimal? _Total_Payment;
        [Column("Total_Payment")]
        public decimal? Total_Payment
        {
            get { return _Total_Payment; }
            set { _Total_Payment = value; MarkColumnModified("Total_Payment"); }
        }

        private decimal? _Total_Adjustment_Charge;
        [Column("Total_Adjustment_Charge")]
        public decimal? Total_Adjustment_Charge
        {
            get { return _Total_Adjustment_Charge; }
            set { _Total_Adjustment_Charge = value; MarkColumnModified("Total_Adjustment_Charge"); }
        }

        /// <summary>
        /// The class enforces no relation among Previous_Balance, Statement_Balance and
        /// Balance_Forward. Any agreement between them comes from the source.
        /// </summary>
        private decimal? _Previous_Balance;
        [Column("Previous_Balance")]
        public decimal? Previous_Balance
        {
            get { return _Previous_Balance; }
            set { _Previous_Balance = value; MarkColumnModified("Previous_Balance"); }
        }

        private decimal? _Statement_Balance;
        [Column("Statement_Balance")]
        public decimal? Statement_Balance
        {
            get { return _Statement_Balance; }
            set { _Statement_Balance = value; MarkColumnModified("Statement_Balance"); }
        }

        private decimal? _Balance_Forward;
        [Column("Balance_Forward")]
        public decimal? Balance_Forward
        {
            get { return _Balance_Forward; }
            set { _Balance_Forward = value; MarkColumnModified("Balance_Forward"); }
        }

        /// <summary>
        /// Call_Count is an exact nullable int. Total_Minutes is a double?, so fractional minutes
        /// carry binary rounding: 0.1 + 0.2 gives 0.30000000000000004, and displayed sums may need
        /// rounding.
        /// </summary>
        private int? _Call_Count;
        [Column("Call_Count")]
        public int? Call_Count
        {
            get { return _Call_Count; }
            set { _Call_Count = value; MarkColumnModified("Call_Count"); }
        }

        private double? _Total_Minutes;
        [Column("Total_Minutes")]
        public double? Total_Minutes
        {
            get { return _Total_Minutes; }
            set { _Total_Minutes = value; MarkColumnModified("Total_Minutes"); }
        }
    }
}
