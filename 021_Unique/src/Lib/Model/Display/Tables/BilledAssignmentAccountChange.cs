/*
 * Maps one row of the BilledAssignmentAccountChange table, a log entry for a billed assignment.
 * The entry holds a change date, an optional billing run, a fiscal year string, a log action type,
 * a charge type, and a review period with a required start and an optional end. GUID is a
 * client-supplied primary key that the constructor fills through the setter. Each setter stores
 * its value and reports the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false, so the key comes from the object, not the database.
    /// </summary>
    [Serializable]
    [TableName("BilledAssignmentAccountChange")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentAccountChange : CairsDBRecord<BilledAssignmentAccountChange>
    {
        /// <summary>
        /// Only GUID is generated here; BilledAssignmentGUID and ChangeDate stay unset until the
        /// caller assigns them.
        /// </summary>
        public BilledAssignmentAccountChange()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.DateTime _ChangeDate;
        [Column("ChangeDate")]
        public System.DateTime ChangeDate
        {
            get { return _ChangeDate; }
            set { _ChangeDate = value; MarkColumnModified("ChangeDate"); }
        }

        /// <summary>
        /// Nullable, so a change can be recorded without a billing run.
        /// </summary>
        private System.Guid? _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid? BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        /// <summary>
        /// The column is FiscalYear with no underscore, unlike the Fiscal_Year columns in the
        /// summary classes; the Column string must match this table's spelling.
        /// </summary>
        private string _FiscalYear;
        [Column("FiscalYear")]
        public string FiscalYear
        {
            get { return _FiscalYear; }
            set { _FiscalYear = value; MarkColumnModified("FiscalYear"); }
        }

        /// <summary>
        /// LogActionType and ChargeType are both bytes from 0 to 255, and their values are not
        /// interpreted here.
        /// </summary>
        private byte _LogActionType;
        [Column("LogActionType")]
        public byte LogActionType
        {
            get { return _LogActionType; }
            set { _LogActionType = value; MarkColumnModified("LogActionType"); }
        }

        private byte _ChargeType;
        [Column("ChargeType")]
        public byte ChargeType
        {
            get { return _ChargeType; }
            set { _ChargeType = value; MarkColumnModified("ChargeType"); }
        }

        /// <summary>
        /// The review start is always set, while a null ReviewEndDate leaves the review period
        /// without an end.
        /// </summary>
        private System.DateTime _ReviewStartDate;
        [Column("ReviewStartDate")]
        public System.DateTime ReviewStartDate
        {
            get { return _ReviewStartDate; }
            set { _ReviewStartDate = value; MarkColumnModified("ReviewStartDate"); }
        }

        private System.DateTime? _ReviewEndDate;
        [Column("ReviewEndDate")]
        public System.DateTime? ReviewEndDate
        {
            get { return _ReviewEndDate; }
            set { _ReviewEndDate = value; MarkColumnModified("ReviewEndDate"); }
        }
    }
}
