/*
 * Maps a row of the WorkOrderLastComponentActivityDate table, linking an order GUID and a record
 * GUID to the time of the last activity. Each setter stores its value and then calls
 * MarkColumnModified for that column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderLastComponentActivityDate")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderLastComponentActivity : CairsDBRecord<WorkOrderLastComponentActivity>
    {
        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// RecordGUID is non-nullable, so an unset instance holds Guid.Empty.
        /// </summary>
        private System.Guid _RecordGUID;
        [Column("RecordGUID")]
        public System.Guid RecordGUID
        {
            get { return _RecordGUID; }
            set { _RecordGUID = value; MarkColumnModified("RecordGUID"); }
        }

        /// <summary>
        /// Nullable; null mirrors a database NULL in Last_Activity.
        /// </summary>
        private System.DateTime? _Last_Activity;
        [Column("Last_Activity")]
        public System.DateTime? Last_Activity
        {
            get { return _Last_Activity; }
            set { _Last_Activity = value; MarkColumnModified("Last_Activity"); }
        }
    }
}
