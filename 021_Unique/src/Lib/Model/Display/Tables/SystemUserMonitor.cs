/*
 * Maps a SystemUserMonitor row recording a window GUID, a record type, a lookup key, a field name
 * and the time of last activity, under a GUID key the constructor generates. Mapped setters report
 * their column names to MarkColumnModified; VersionStamp's does not.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemUserMonitor")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemUserMonitor : CairsDBRecord<SystemUserMonitor>
    {
        public SystemUserMonitor()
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

        /// <summary>
        /// This is a non-nullable Guid. A new instance holds Guid.Empty until a caller sets it.
        /// </summary>
        private System.Guid _WindowGUID;
        [Column("WindowGUID")]
        public System.Guid WindowGUID
        {
            get { return _WindowGUID; }
            set { _WindowGUID = value; MarkColumnModified("WindowGUID"); }
        }

        private string _RecordType;
        [Column("RecordType")]
        public string RecordType
        {
            get { return _RecordType; }
            set { _RecordType = value; MarkColumnModified("RecordType"); }
        }

        private string _LookupKey;
        [Column("LookupKey")]
        public string LookupKey
        {
            get { return _LookupKey; }
            set { _LookupKey = value; MarkColumnModified("LookupKey"); }
        }

        private string _FieldName;
        [Column("FieldName")]
        public string FieldName
        {
            get { return _FieldName; }
            set { _FieldName = value; MarkColumnModified("FieldName"); }
        }

        /// <summary>
        /// This is non-nullable, so an unassigned value is DateTime.MinValue.
        /// </summary>
        private System.DateTime _LastActivityTime;
        [Column("LastActivityTime")]
        public System.DateTime LastActivityTime
        {
            get { return _LastActivityTime; }
            set { _LastActivityTime = value; MarkColumnModified("LastActivityTime"); }
        }

        private long _VersionStamp;
        /// <summary>
        /// This row version is used for optimistic concurrency. Its setter excludes it from change
        /// tracking.
        /// </summary>
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; }
        }
    }
}
