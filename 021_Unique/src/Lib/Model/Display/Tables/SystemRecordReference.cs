/*
 * Maps a SystemRecordReference row, which identifies a record by SchemaKey and LookupKey and adds
 * an optional UserGUID, an AddSource byte and a creation time. The constructor supplies the GUID
 * key. Mapped setters report their column names to MarkColumnModified, VersionStamp excepted.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemRecordReference")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemRecordReference : CairsDBRecord<SystemRecordReference>
    {
        public SystemRecordReference()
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
        /// This is nullable, unlike UserGUID in SystemDeletedRecordReference, so a reference can be
        /// stored with no user.
        /// </summary>
        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private string _SchemaKey;
        [Column("SchemaKey")]
        public string SchemaKey
        {
            get { return _SchemaKey; }
            set { _SchemaKey = value; MarkColumnModified("SchemaKey"); }
        }

        private string _LookupKey;
        [Column("LookupKey")]
        public string LookupKey
        {
            get { return _LookupKey; }
            set { _LookupKey = value; MarkColumnModified("LookupKey"); }
        }

        /// <summary>
        /// This is stored as a byte, so only values from 0 to 255 fit. This class neither checks
        /// nor names them.
        /// </summary>
        private byte _AddSource;
        [Column("AddSource")]
        public byte AddSource
        {
            get { return _AddSource; }
            set { _AddSource = value; MarkColumnModified("AddSource"); }
        }

        /// <summary>
        /// The constructor does not set this. A new instance holds DateTime.MinValue until a caller
        /// assigns it.
        /// </summary>
        private System.DateTime _CreateDateTime;
        [Column("CreateDateTime")]
        public System.DateTime CreateDateTime
        {
            get { return _CreateDateTime; }
            set { _CreateDateTime = value; MarkColumnModified("CreateDateTime"); }
        }

        private long _VersionStamp;
        /// <summary>
        /// This is the row version column. Assigning it skips change tracking.
        /// </summary>
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; }
        }
    }
}
