/*
 * Maps one SystemDeletedRecordReference row, which carries MetadataKey, UserGUID and ParentGUID
 * under a GUID key the constructor generates. Mapped setters report their column name to
 * MarkColumnModified, except VersionStamp's.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemDeletedRecordReference")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemDeletedRecordReference : CairsDBRecord<SystemDeletedRecordReference>
    {
        public SystemDeletedRecordReference()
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

        private string _MetadataKey;
        [Column("MetadataKey")]
        public string MetadataKey
        {
            get { return _MetadataKey; }
            set { _MetadataKey = value; MarkColumnModified("MetadataKey"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// ParentGUID is a string column, not a Guid like the other identifiers here. Any text, or
        /// null, is accepted without parsing.
        /// </summary>
        private string _ParentGUID;
        [Column("ParentGUID")]
        public string ParentGUID
        {
            get { return _ParentGUID; }
            set { _ParentGUID = value; MarkColumnModified("ParentGUID"); }
        }

        private long _VersionStamp;
        /// <summary>
        /// This is a database-maintained row version. Assigning it is not marked as a column
        /// change.
        /// </summary>
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; }
        }
    }
}
