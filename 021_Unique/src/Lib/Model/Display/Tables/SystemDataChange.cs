/*
 * Maps a SystemDataChange row to an object; each [Column] setter flags its column through
 * MarkColumnModified, and the constructor generates the GUID key. VersionStamp is different: it is
 * an NPoco version column of RowVersion type, and its setter marks nothing.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemDataChange")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemDataChange : CairsDBRecord<SystemDataChange>
    {
        public SystemDataChange()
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

        private System.Guid _SystemRecordReferenceGUID;
        [Column("SystemRecordReferenceGUID")]
        public System.Guid SystemRecordReferenceGUID
        {
            get { return _SystemRecordReferenceGUID; }
            set { _SystemRecordReferenceGUID = value; MarkColumnModified("SystemRecordReferenceGUID"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// This is a non-nullable DateTime, so it holds DateTime.MinValue until assigned.
        /// </summary>
        private System.DateTime _ActivityDateTime;
        [Column("ActivityDateTime")]
        public System.DateTime ActivityDateTime
        {
            get { return _ActivityDateTime; }
            set { _ActivityDateTime = value; MarkColumnModified("ActivityDateTime"); }
        }

        /// <summary>
        /// ChangeType, ChangeSource and ChangeStatus are non-nullable bytes (0 to 255), and this
        /// class does not define their codes.
        /// </summary>
        private byte _ChangeType;
        [Column("ChangeType")]
        public byte ChangeType
        {
            get { return _ChangeType; }
            set { _ChangeType = value; MarkColumnModified("ChangeType"); }
        }

        private byte _ChangeSource;
        [Column("ChangeSource")]
        public byte ChangeSource
        {
            get { return _ChangeSource; }
            set { _ChangeSource = value; MarkColumnModified("ChangeSource"); }
        }

        private byte _ChangeStatus;
        [Column("ChangeStatus")]
        public byte ChangeStatus
        {
            get { return _ChangeStatus; }
            set { _ChangeStatus = value; MarkColumnModified("ChangeStatus"); }
        }

        /// <summary>
        /// NPoco treats this as a version column for optimistic concurrency, so an update is
        /// matched against the stamp the object was loaded with. With RowVersion, the database
        /// produces new stamp values rather than NPoco.
        /// </summary>
        private long _VersionStamp;
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            // There is no MarkColumnModified call here, so assigning the stamp does not flag it as
            // a changed column.
            set { _VersionStamp = value; }
        }
    }
}
