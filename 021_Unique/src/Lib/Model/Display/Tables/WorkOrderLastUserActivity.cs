/*
 * Maps a row of WorkOrderLastUserActivity, holding a row GUID, the order GUID, an optional user
 * GUID and an optional last-activity time. Each setter stores the value and then reports the
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderLastUserActivity")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderLastUserActivity : CairsDBRecord<WorkOrderLastUserActivity>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// UserGUID may be null, so a row can carry an activity date with no user, or have neither
        /// value set.
        /// </summary>
        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// Same column name and nullable DateTime type as in WorkOrderLastActivity.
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
