/*
 * Maps rows of the UnofficialAccountBillingListView source onto objects, one property per column.
 * Each property wraps a private backing field. The getter returns that field, and the setter
 * stores the value and then passes the column's name to MarkColumnModified, which comes from the
 * CairsDBRecord base. No primary key is declared and the class has no logic of its own, so loading
 * and saving depend on the base class and the NPoco attributes.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns maps only properties that carry a Column attribute, so a new property needs
    /// one to be read or written. Serializable lets .NET serializers include the private backing
    /// fields.
    /// </summary>
    [Serializable]
    [TableName("UnofficialAccountBillingListView")]
    [ExplicitColumns]
    [DisplayModel]
    public class UnofficialAccountBillingListView : CairsDBRecord<UnofficialAccountBillingListView>
    {
        private System.Guid? _GUID;
        [Column("GUID")]
        public System.Guid? GUID
        {
            get { return _GUID; }
            // The setter calls MarkColumnModified on every assignment, even when the new value
            // equals the current one. The string it passes must match the Column name above, or
            // the two disagree.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Account_Type is a non-nullable byte, so it holds 0 to 255 and reads 0 until assigned.
        /// Current_Status and Future_Status are nullable and can report no value.
        /// </summary>
        private byte _Account_Type;
        [Column("Account_Type")]
        public byte Account_Type
        {
            get { return _Account_Type; }
            set { _Account_Type = value; MarkColumnModified("Account_Type"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private System.DateTime? _Created_Date;
        [Column("Created_Date")]
        public System.DateTime? Created_Date
        {
            get { return _Created_Date; }
            set { _Created_Date = value; MarkColumnModified("Created_Date"); }
        }

        /// <summary>
        /// The balances are decimal?, so amounts keep exact base-ten cents and a null stays
        /// distinct from a zero balance.
        /// </summary>
        private decimal? _Statement_Balance;
        [Column("Statement_Balance")]
        public decimal? Statement_Balance
        {
            get { return _Statement_Balance; }
            set { _Statement_Balance = value; MarkColumnModified("Statement_Balance"); }
        }

        private decimal? _Previous_Balance;
        [Column("Previous_Balance")]
        public decimal? Previous_Balance
        {
            get { return _Previous_Balance; }
            set { _Previous_Balance = value; MarkColumnModified("Previous_Balance"); }
        }

        private byte? _Current_Status;
        [Column("Current_Status")]
        public byte? Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        private byte? _Future_Status;
        [Column("Future_Status")]
        public byte? Future_Status
        {
            get { return _Future_Status; }
            set { _Future_Status = value; MarkColumnModified("Future_Status"); }
        }

        private System.DateTime? _Future_Date_Requested;
        [Column("Future_Date_Requested")]
        public System.DateTime? Future_Date_Requested
        {
            get { return _Future_Date_Requested; }
            set { _Future_Date_Requested = value; MarkColumnModified("Future_Date_Requested"); }
        }

        /// <summary>
        /// A nullable Guid: check HasValue before reading Value, because Value on an empty Guid?
        /// throws InvalidOperationException.
        /// </summary>
        private System.Guid? _BillingHistoryGUID;
        [Column("BillingHistoryGUID")]
        public System.Guid? BillingHistoryGUID
        {
            get { return _BillingHistoryGUID; }
            set { _BillingHistoryGUID = value; MarkColumnModified("BillingHistoryGUID"); }
        }
    }
}
