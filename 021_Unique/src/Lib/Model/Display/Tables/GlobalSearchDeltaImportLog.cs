/*
 * Maps each row of its table to an object holding a record GUID, a log timestamp and a deleted
 * flag; each setter stores its value and then reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("GlobalSearchDeltaImportLog")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchDeltaImportLog : CairsDBRecord<GlobalSearchDeltaImportLog>
    {
        private System.Guid _RecordGUID;
        [Column("RecordGUID")]
        public System.Guid RecordGUID
        {
            get { return _RecordGUID; }
            set { _RecordGUID = value; MarkColumnModified("RecordGUID"); }
        }

        private System.DateTime _Log_Date;
        [Column("Log_Date")]
        public System.DateTime Log_Date
        {
            get { return _Log_Date; }
            set { _Log_Date = value; MarkColumnModified("Log_Date"); }
        }

        /// <summary>
        /// The flag defaults to false, so a record never assigned it reads as not deleted; Log_Date
        /// likewise holds DateTime.MinValue until set.
        /// </summary>
        private bool _Is_Deleted_Record;
        [Column("Is_Deleted_Record")]
        public bool Is_Deleted_Record
        {
            get { return _Is_Deleted_Record; }
            set { _Is_Deleted_Record = value; MarkColumnModified("Is_Deleted_Record"); }
        }
    }
}
