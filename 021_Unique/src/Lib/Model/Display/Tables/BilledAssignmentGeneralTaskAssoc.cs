/*
 * Maps a row of the BilledAssignment_IU_General_Task_Main table, whose name differs from this
 * class name. Each row pairs a billed assignment GUID with a general task GUID, and the general
 * task GUID is the declared primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignment_IU_General_Task_Main")]
    [PrimaryKey("GeneralTaskGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentGeneralTaskAssoc : CairsDBRecord<BilledAssignmentGeneralTaskAssoc>
    {
        public BilledAssignmentGeneralTaskAssoc()
        {
            // Only GeneralTaskGUID is generated. BilledAssignmentGUID is left for the caller to
            // set.
            GeneralTaskGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _GeneralTaskGUID;
        [Column("GeneralTaskGUID")]
        public System.Guid GeneralTaskGUID
        {
            get { return _GeneralTaskGUID; }
            set { _GeneralTaskGUID = value; MarkColumnModified("GeneralTaskGUID"); }
        }
    }
}
