/*
 * Maps a row of BilledAssignmentOrderAssoc through NPoco, tying a BilledAssignmentGUID to a
 * WorkOrderGUID. WorkOrderGUID is the primary key and must be supplied by code.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentOrderAssoc")]
    [PrimaryKey("WorkOrderGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentOrderAssoc : CairsDBRecord<BilledAssignmentOrderAssoc>
    {
        /// <summary>
        /// Generating WorkOrderGUID here gives every new instance a distinct key. The setter call
        /// records that column as modified before any other property is touched.
        /// </summary>
        public BilledAssignmentOrderAssoc()
        {
            WorkOrderGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _WorkOrderGUID;
        [Column("WorkOrderGUID")]
        public System.Guid WorkOrderGUID
        {
            get { return _WorkOrderGUID; }
            set { _WorkOrderGUID = value; MarkColumnModified("WorkOrderGUID"); }
        }
    }
}
