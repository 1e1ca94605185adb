/*
 * Maps rows of SwitchSyncLogFull, which shares most of its columns with SwitchSyncLog. It lacks
 * SwitchType, RequestID and SyncProjectGUID and adds two message columns. Unlike SwitchSyncLog, it
 * declares no PrimaryKey attribute and no constructor, so GUID is not filled in when an instance
 * is created. Each setter passes its column name to MarkColumnModified, and that string must match
 * the Column attribute above it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncLogFull")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncLogFull : CairsDBRecord<SwitchSyncLogFull>
    {
        /// <summary>
        /// Here GUID is a plain column, and with no constructor it keeps its default until
        /// something assigns it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// SyncType is a byte both here and in SwitchSyncLog, so values copy across without
        /// conversion.
        /// </summary>
        private byte _SyncType;
        [Column("SyncType")]
        public byte SyncType
        {
            get { return _SyncType; }
            set { _SyncType = value; MarkColumnModified("SyncType"); }
        }

        private int? _SyncStatus;
        [Column("SyncStatus")]
        public int? SyncStatus
        {
            get { return _SyncStatus; }
            set { _SyncStatus = value; MarkColumnModified("SyncStatus"); }
        }

        private string _SyncDetails;
        [Column("SyncDetails")]
        public string SyncDetails
        {
            get { return _SyncDetails; }
            set { _SyncDetails = value; MarkColumnModified("SyncDetails"); }
        }

        private string _NotificationMessage;
        [Column("NotificationMessage")]
        public string NotificationMessage
        {
            get { return _NotificationMessage; }
            set { _NotificationMessage = value; MarkColumnModified("NotificationMessage"); }
        }

        /// <summary>
        /// The column name is spelled the same in the Column attribute and in MarkColumnModified.
        /// Renaming one without the other would make them disagree.
        /// </summary>
        private string _ErrorMesssage;
        [Column("ErrorMesssage")]
        public string ErrorMesssage
        {
            get { return _ErrorMesssage; }
            set { _ErrorMesssage = value; MarkColumnModified("ErrorMesssage"); }
        }

        private string _Sync_Parameters;
        [Column("Sync_Parameters")]
        public string Sync_Parameters
        {
            get { return _Sync_Parameters; }
            set { _Sync_Parameters = value; MarkColumnModified("Sync_Parameters"); }
        }

        private System.DateTime _Date_Time;
        [Column("Date_Time")]
        public System.DateTime Date_Time
        {
            get { return _Date_Time; }
            set { _Date_Time = value; MarkColumnModified("Date_Time"); }
        }

        private int? _RecordsOutofSync;
        [Column("RecordsOutofSync")]
        public int? RecordsOutofSync
        {
            get { return _RecordsOutofSync; }
            set { _RecordsOutofSync = value; MarkColumnModified("RecordsOutofSync"); }
        }
    }
}
