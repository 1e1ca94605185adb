/*
 * Maps a BilledAssignmentCallChargeDetail row keyed by a call record GUID, linking it to a billed
 * history GUID with two decimal amounts. Setters pass the column name to MarkColumnModified after
 * storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentCallChargeDetail")]
    [PrimaryKey("CallRecordGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentCallChargeDetail : CairsDBRecord<BilledAssignmentCallChargeDetail>
    {
        public BilledAssignmentCallChargeDetail()
        {
            // The key is not auto-incremented, so a new record gets its CallRecordGUID here.
            // BilledHistoryGUID must still be set by the caller.
            CallRecordGUID = Guid.NewGuid();
        }

        private System.Guid _CallRecordGUID;
        [Column("CallRecordGUID")]
        public System.Guid CallRecordGUID
        {
            get { return _CallRecordGUID; }
            set { _CallRecordGUID = value; MarkColumnModified("CallRecordGUID"); }
        }

        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        /// <summary>
        /// Cost and Mission_Funded_Cost are both non-nullable decimals, so every row carries an
        /// exact value for each. Neither is derived from the other in this class.
        /// </summary>
        private decimal _Mission_Funded_Cost;
        [Column("Mission_Funded_Cost")]
        public decimal Mission_Funded_Cost
        {
            get { return _Mission_Funded_Cost; }
            set { _Mission_Funded_Cost = value; MarkColumnModified("Mission_Funded_Cost"); }
        }
    }
}
