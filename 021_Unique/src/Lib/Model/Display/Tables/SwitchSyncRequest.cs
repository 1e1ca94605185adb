/*
 * Represents a SwitchSyncRequest row: a request tied to a switch, stamped with when it was made
 * and, optionally, when it is scheduled, with optional links to a sync record, the table that
 * record lives in, and a history row. Each property setter writes its backing field and reports
 * the column name to MarkColumnModified. The constructor supplies the GUID key because the table's
 * key is not auto-incremented.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Because the class is [Serializable], runtime serialization copies the underscore backing
    /// fields rather than the properties, so renaming a field changes the serialized form.
    /// </summary>
    [Serializable]
    [TableName("SwitchSyncRequest")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncRequest : CairsDBRecord<SwitchSyncRequest>
    {
        public SwitchSyncRequest()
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

        private System.DateTime _Request_Date_and_Time;
        [Column("Request_Date_and_Time")]
        public System.DateTime Request_Date_and_Time
        {
            get { return _Request_Date_and_Time; }
            set { _Request_Date_and_Time = value; MarkColumnModified("Request_Date_and_Time"); }
        }

        /// <summary>
        /// This is nullable, so a request with no schedule is stored as NULL; Request_Date_and_Time
        /// is not nullable and keeps DateTime.MinValue unless it is set.
        /// </summary>
        private System.DateTime? _Schedule_Date_and_Time;
        [Column("Schedule_Date_and_Time")]
        public System.DateTime? Schedule_Date_and_Time
        {
            get { return _Schedule_Date_and_Time; }
            set { _Schedule_Date_and_Time = value; MarkColumnModified("Schedule_Date_and_Time"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// SyncRecordGUID and SyncRecordTable are separate columns, and nothing here keeps them
        /// consistent: a GUID can be set with a null table name, or the reverse.
        /// </summary>
        private System.Guid? _SyncRecordGUID;
        [Column("SyncRecordGUID")]
        public System.Guid? SyncRecordGUID
        {
            get { return _SyncRecordGUID; }
            set { _SyncRecordGUID = value; MarkColumnModified("SyncRecordGUID"); }
        }

        private string _SyncRecordTable;
        [Column("SyncRecordTable")]
        public string SyncRecordTable
        {
            get { return _SyncRecordTable; }
            set { _SyncRecordTable = value; MarkColumnModified("SyncRecordTable"); }
        }

        private System.Guid? _SwitchSyncHistoryGUID;
        [Column("SwitchSyncHistoryGUID")]
        public System.Guid? SwitchSyncHistoryGUID
        {
            get { return _SwitchSyncHistoryGUID; }
            set { _SwitchSyncHistoryGUID = value; MarkColumnModified("SwitchSyncHistoryGUID"); }
        }

        private bool _Delete_Record_During_Sync;
        [Column("Delete_Record_During_Sync")]
        public bool Delete_Record_During_Sync
        {
            get { return _Delete_Record_During_Sync; }
            set { _Delete_Record_During_Sync = value; MarkColumnModified("Delete_Record_During_Sync"); }
        }

        /// <summary>
        /// The status is a raw byte code from 0 to 255; this class does not define what each value
        /// means and accepts any of them.
        /// </summary>
        private byte _Sync_Request_Status;
        [Column("Sync_Request_Status")]
        public byte Sync_Request_Status
        {
            get { return _Sync_Request_Status; }
            set { _Sync_Request_Status = value; MarkColumnModified("Sync_Request_Status"); }
        }

        private System.Guid _RequestedByUserGUID;
        [Column("RequestedByUserGUID")]
        public System.Guid RequestedByUserGUID
        {
            get { return _RequestedByUserGUID; }
            set { _RequestedByUserGUID = value; MarkColumnModified("RequestedByUserGUID"); }
        }
    }
}
