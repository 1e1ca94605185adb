/*
 * Maps a DeleteRefLookupItem row keyed by the pair DeleteRefGUID and RecordGUID, together with the
 * record's TableName and a row-version stamp.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No constructor fills either key column, so both start as Guid.Empty. A second item for the
    /// same DeleteRef and record would collide on the composite key.
    /// </summary>
    [Serializable]
    [TableName("DeleteRefLookupItem")]
    [PrimaryKey("DeleteRefGUID,RecordGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DeleteRefLookupItem : CairsDBRecord<DeleteRefLookupItem>
    {
        private System.Guid _DeleteRefGUID;
        [Column("DeleteRefGUID")]
        public System.Guid DeleteRefGUID
        {
            get { return _DeleteRefGUID; }
            set { _DeleteRefGUID = value; MarkColumnModified("DeleteRefGUID"); }
        }

        private System.Guid _RecordGUID;
        [Column("RecordGUID")]
        public System.Guid RecordGUID
        {
            get { return _RecordGUID; }
            set { _RecordGUID = value; MarkColumnModified("RecordGUID"); }
        }

        private string _TableName;
        [Column("TableName")]
        public string TableName
        {
            get { return _TableName; }
            set { _TableName = value; MarkColumnModified("TableName"); }
        }

        /// <summary>
        /// As in the other delete classes, this version setter does not report a modified column.
        /// </summary>
        private long _VersionStamp;
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; }
        }
    }
}
