/*
 * Holds one row of the BilledHistory table: a bill's period, amounts and dates, with links to a
 * billing account and a billing cycle plan. The GUID column is the primary key, and because the
 * key is not auto-incremented, the constructor supplies a fresh Guid itself. Every property setter
 * writes its backing field and then reports its own column name to MarkColumnModified, so each
 * assignment goes through that call, including the one in the constructor. No values are computed
 * or checked here; totals and charges are stored exactly as assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits the mapping to properties that carry a Column attribute, which here
    /// is every public property.
    /// </summary>
    [Serializable]
    [TableName("BilledHistory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledHistory : CairsDBRecord<BilledHistory>
    {
        /// <summary>
        /// AutoIncrement = false on the key means the database supplies no GUID, so one is
        /// generated here. Assigning it through the property rather than the field reports the key
        /// column to MarkColumnModified as soon as the object exists. Code that builds an object
        /// for an existing bill has to overwrite this value with that bill's GUID.
        /// </summary>
        public BilledHistory()
        {
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// The string given to MarkColumnModified repeats the Column attribute's name, so renaming
        /// a column means changing both literals.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// BillingAccountGUID is a non-nullable Guid, so an unassigned instance carries Guid.Empty
        /// rather than null.
        /// </summary>
        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// The bill period dates are non-nullable DateTime values and hold DateTime.MinValue if
        /// never set. Nothing here checks that Bill_From_Date comes before Bill_To_Date.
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
        /// Money amounts are decimal?, so null stays distinct from 0. Adding them with + gives null
        /// when any operand is null; for example, 10 + null is null, so callers totalling these
        /// must handle nulls first.
        /// </summary>
        private decimal? _Payment;
        [Column("Payment")]
        public decimal? Payment
        {
            get { return _Payment; }
            set { _Payment = value; MarkColumnModified("Payment"); }
        }

        private decimal? _Non_Mission_Funded_OneTime_Charge;
        [Column("Non_Mission_Funded_OneTime_Charge")]
        public decimal? Non_Mission_Funded_OneTime_Charge
        {
            get { return _Non_Mission_Funded_OneTime_Charge; }
            set { _Non_Mission_Funded_OneTime_Charge = value; MarkColumnModified("Non_Mission_Funded_OneTime_Charge"); }
        }

        private decimal? _Non_Mission_Funded_Recurring_Charge;
        [Column("Non_Mission_Funded_Recurring_Charge")]
        public decimal? Non_Mission_Funded_Recurring_Charge
        {
            get { return _Non_Mission_Funded_Recurring_Charge; }
            set { _Non_Mission_Funded_Recurring_Charge = value; MarkColumnModified("Non_Mission_Funded_Recurring_Charge"); }
        }

        private decimal? _Non_Mission_Funded_Call_Charge;
        [Column("Non_Mission_Funded_Call_Charge")]
        public decimal? Non_Mission_Funded_Call_Charge
        {
            get { return _Non_Mission_Funded_Call_Charge; }
            set { _Non_Mission_Funded_Call_Charge = value; MarkColumnModified("Non_Mission_Funded_Call_Charge"); }
        }

        private decimal? _Adjustment_Charge;
        [Column("Adjustment_Charge")]
        public decimal? Adjustment_Charge
        {
            get { return _Adjustment_Charge; }
            set { _Adjustment_Charge = value; MarkColumnModified("Adjustment_Charge"); }
        }

        /// <summary>
        /// Billed_Date and Due_Date are required DateTime values, unlike the completion and
        /// delivery dates, which are nullable and default to null.
        /// </summary>
        private System.DateTime _Billed_Date;
        [Column("Billed_Date")]
        public System.DateTime Billed_Date
        {
            get { return _Billed_Date; }
            set { _Billed_Date = value; MarkColumnModified("Billed_Date"); }
        }

        /// <summary>
        /// Fiscal_Year is stored as text, not as a number, so ordering or comparing it is a string
        /// comparison.
        /// </summary>
        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// Completion_Time and the mailed, e-mailed, copied and delivery-attempt dates below are
        /// DateTime?, so null is a valid value distinct from any date.
        /// </summary>
        private System.DateTime? _Completion_Time;
        [Column("Completion_Time")]
        public System.DateTime? Completion_Time
        {
            get { return _Completion_Time; }
            set { _Completion_Time = value; MarkColumnModified("Completion_Time"); }
        }

        private System.DateTime _Due_Date;
        [Column("Due_Date")]
        public System.DateTime Due_Date
        {
            get { return _Due_Date; }
            set { _Due_Date = value; MarkColumnModified("Due_Date"); }
        }

        private System.DateTime? _Date_Mailed;
        [Column("Date_Mailed")]
        public System.DateTime? Date_Mailed
        {
            get { return _Date_Mailed; }
            set { _Date_Mailed = value; MarkColumnModified("Date_Mailed"); }
        }

        private System.DateTime? _Date_EMailed;
        [Column("Date_EMailed")]
        public System.DateTime? Date_EMailed
        {
            get { return _Date_EMailed; }
            set { _Date_EMailed = value; MarkColumnModified("Date_EMailed"); }
        }

        private System.DateTime? _Date_Copied;
        [Column("Date_Copied")]
        public System.DateTime? Date_Copied
        {
            get { return _Date_Copied; }
            set { _Date_Copied = value; MarkColumnModified("Date_Copied"); }
        }

        private System.DateTime? _Last_Delivery_Attempt_Date;
        [Column("Last_Delivery_Attempt_Date")]
        public System.DateTime? Last_Delivery_Attempt_Date
        {
            get { return _Last_Delivery_Attempt_Date; }
            set { _Last_Delivery_Attempt_Date = value; MarkColumnModified("Last_Delivery_Attempt_Date"); }
        }

        /// <summary>
        /// BillingCyclePlanGUID is optional, a Guid? that may be null, unlike BillingAccountGUID.
        /// </summary>
        private System.Guid? _BillingCyclePlanGUID;
        [Column("BillingCyclePlanGUID")]
        public System.Guid? BillingCyclePlanGUID
        {
            get { return _BillingCyclePlanGUID; }
            set { _BillingCyclePlanGUID = value; MarkColumnModified("BillingCyclePlanGUID"); }
        }

        /// <summary>
        /// Previous_Balance sits beside the charges, but nothing here adds it into any total.
        /// </summary>
        private decimal? _Previous_Balance;
        [Column("Previous_Balance")]
        public decimal? Previous_Balance
        {
            get { return _Previous_Balance; }
            set { _Previous_Balance = value; MarkColumnModified("Previous_Balance"); }
        }

        private decimal? _Mission_Funded_OneTime_Charge;
        [Column("Mission_Funded_OneTime_Charge")]
        public decimal? Mission_Funded_OneTime_Charge
        {
            get { return _Mission_Funded_OneTime_Charge; }
            set { _Mission_Funded_OneTime_Charge = value; MarkColumnModified("Mission_Funded_OneTime_Charge"); }
        }

        private decimal? _Mission_Funded_Recurring_Charge;
        [Column("Mission_Funded_Recurring_Charge")]
        public decimal? Mission_Funded_Recurring_Charge
        {
            get { return _Mission_Funded_Recurring_Charge; }
            set { _Mission_Funded_Recurring_Charge = value; MarkColumnModified("Mission_Funded_Recurring_Charge"); }
        }

        private decimal? _Mission_Funded_Call_Charge;
        [Column("Mission_Funded_Call_Charge")]
        public decimal? Mission_Funded_Call_Charge
        {
            get { return _Mission_Funded_Call_Charge; }
            set { _Mission_Funded_Call_Charge = value; MarkColumnModified("Mission_Funded_Call_Charge"); }
        }

        /// <summary>
        /// The three Total_ columns are plain stored values. The class does not derive them from
        /// the mission-funded and non-mission-funded parts, so they change only when assigned.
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
    }
}
