/*
 * Maps a row of WorkOrderLastActivity, which pairs an order GUID with a nullable last-activity
 * time. Each setter stores its value and then calls MarkColumnModified for its column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderLastActivity")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderLastActivity : CairsDBRecord<WorkOrderLastActivity>
    {
        /// <summary>
        /// Spelled orderGUID, with a lower-case o, unlike the OrderGUID used by the other order
        /// tables here. Column names given as strings must follow this spelling.
        /// </summary>
        private System.Guid _orderGUID;
        [Column("orderGUID")]
        public System.Guid orderGUID
        {
            get { return _orderGUID; }
            set { _orderGUID = value; MarkColumnModified("orderGUID"); }
        }

        /// <summary>
        /// Nullable, so a row with no recorded activity holds null rather than a placeholder date.
        /// </summary>
        private System.DateTime? _Last_Activity_Date;
        [Column("Last_Activity_Date")]
        public System.DateTime? Last_Activity_Date
        {
            get { return _Last_Activity_Date; }
            set { _Last_Activity_Date = value; MarkColumnModified("Last_Activity_Date"); }
        }
    }
}
