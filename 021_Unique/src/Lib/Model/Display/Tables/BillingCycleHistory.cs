/*
 * Maps one billing cycle run to the BillingCycleHistory table, keyed on a GUID that the
 * constructor generates. It records when the run was requested and when it actually started, byte
 * codes for status, account type and start type, and a set of nullable counters for the outcome.
 * It also holds a completion percentage and the account on which the run failed. As in the other
 * records, each setter stores its value and then names its column to MarkColumnModified on the
 * CairsDBRecord base.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingCycleHistory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingCycleHistory : CairsDBRecord<BillingCycleHistory>
    {
        public BillingCycleHistory()
        {
            // The key is assigned through the property, so it is both stored and marked modified
            // before any caller touches the instance.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Requested_Start_Time is a non-nullable DateTime, so it always holds a value.
        /// Actual_Start_Time is nullable and may stay null until it is set.
        /// </summary>
        private System.DateTime _Requested_Start_Time;
        [Column("Requested_Start_Time")]
        public System.DateTime Requested_Start_Time
        {
            get { return _Requested_Start_Time; }
            set { _Requested_Start_Time = value; MarkColumnModified("Requested_Start_Time"); }
        }

        /// <summary>
        /// Status, Account_Type and Start_Type are stored as bytes, which limits each to 0 through
        /// 255. This class does not define what the codes mean.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        private System.DateTime? _Actual_Start_Time;
        [Column("Actual_Start_Time")]
        public System.DateTime? Actual_Start_Time
        {
            get { return _Actual_Start_Time; }
            set { _Actual_Start_Time = value; MarkColumnModified("Actual_Start_Time"); }
        }

        private byte _Start_Type;
        [Column("Start_Type")]
        public byte Start_Type
        {
            get { return _Start_Type; }
            set { _Start_Type = value; MarkColumnModified("Start_Type"); }
        }

        /// <summary>
        /// The counters are separate nullable ints, and nothing here keeps them consistent. For
        /// example, nothing stops the processed count from exceeding the in-cycle count, or
        /// succeeded plus failed from differing from processed.
        /// </summary>
        private int? _Total_Accounts_Processed;
        [Column("Total_Accounts_Processed")]
        public int? Total_Accounts_Processed
        {
            get { return _Total_Accounts_Processed; }
            set { _Total_Accounts_Processed = value; MarkColumnModified("Total_Accounts_Processed"); }
        }

        private int? _Total_Accounts_In_Cycle;
        [Column("Total_Accounts_In_Cycle")]
        public int? Total_Accounts_In_Cycle
        {
            get { return _Total_Accounts_In_Cycle; }
            set { _Total_Accounts_In_Cycle = value; MarkColumnModified("Total_Accounts_In_Cycle"); }
        }

        private int? _Total_Unassigned_Accounts;
        [Column("Total_Unassigned_Accounts")]
        public int? Total_Unassigned_Accounts
        {
            get { return _Total_Unassigned_Accounts; }
            set { _Total_Unassigned_Accounts = value; MarkColumnModified("Total_Unassigned_Accounts"); }
        }

        private int? _Total_Closed_Or_Suspended_Accounts_Not_Billed;
        [Column("Total_Closed_Or_Suspended_Accounts_Not_Billed")]
        public int? Total_Closed_Or_Suspended_Accounts_Not_Billed
        {
            get { return _Total_Closed_Or_Suspended_Accounts_Not_Billed; }
            set { _Total_Closed_Or_Suspended_Accounts_Not_Billed = value; MarkColumnModified("Total_Closed_Or_Suspended_Accounts_Not_Billed"); }
        }

        private int? _Total_Accounts_Already_Current;
        [Column("Total_Accounts_Already_Current")]
        public int? Total_Accounts_Already_Current
        {
            get { return _Total_Accounts_Already_Current; }
            set { _Total_Accounts_Already_Current = value; MarkColumnModified("Total_Accounts_Already_Current"); }
        }

        private int? _Total_Bills_Succeeded;
        [Column("Total_Bills_Succeeded")]
        public int? Total_Bills_Succeeded
        {
            get { return _Total_Bills_Succeeded; }
            set { _Total_Bills_Succeeded = value; MarkColumnModified("Total_Bills_Succeeded"); }
        }

        private int? _Total_Bills_Failed;
        [Column("Total_Bills_Failed")]
        public int? Total_Bills_Failed
        {
            get { return _Total_Bills_Failed; }
            set { _Total_Bills_Failed = value; MarkColumnModified("Total_Bills_Failed"); }
        }

        private int? _Total_Incomplete_Bills_Rolled_Back;
        [Column("Total_Incomplete_Bills_Rolled_Back")]
        public int? Total_Incomplete_Bills_Rolled_Back
        {
            get { return _Total_Incomplete_Bills_Rolled_Back; }
            set { _Total_Incomplete_Bills_Rolled_Back = value; MarkColumnModified("Total_Incomplete_Bills_Rolled_Back"); }
        }

        /// <summary>
        /// Percentage_Completed is stored as given, not derived from the counters. With 50 of 200
        /// accounts processed it reads 25 only if the writer sets it that way, and this class does
        /// not fix whether the scale is 0 to 1 or 0 to 100.
        /// </summary>
        private float? _Percentage_Completed;
        [Column("Percentage_Completed")]
        public float? Percentage_Completed
        {
            get { return _Percentage_Completed; }
            set { _Percentage_Completed = value; MarkColumnModified("Percentage_Completed"); }
        }

        /// <summary>
        /// Failed_On_Account is a free string and stays null until it is set.
        /// </summary>
        private string _Failed_On_Account;
        [Column("Failed_On_Account")]
        public string Failed_On_Account
        {
            get { return _Failed_On_Account; }
            set { _Failed_On_Account = value; MarkColumnModified("Failed_On_Account"); }
        }
    }
}
