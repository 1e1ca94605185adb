/*
 * Maps a DeleteRefItem row that attaches one record, named by its GUID and its table name, to a
 * DeleteRef through DeleteRefGUID. The row also carries an optional association GUID, a byte
 * source code, a disconnect flag with a field name, and a row-version stamp. The key is the row's
 * own GUID, generated in the constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DeleteRefItem")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DeleteRefItem : CairsDBRecord<DeleteRefItem>
    {
        public DeleteRefItem()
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

        private System.Guid? _AssociationGUID;
        [Column("AssociationGUID")]
        public System.Guid? AssociationGUID
        {
            get { return _AssociationGUID; }
            set { _AssociationGUID = value; MarkColumnModified("AssociationGUID"); }
        }

        /// <summary>
        /// TableName is plain text paired with RecordGUID, and nothing here checks that it names an
        /// existing table.
        /// </summary>
        private string _TableName;
        [Column("TableName")]
        public string TableName
        {
            get { return _TableName; }
            set { _TableName = value; MarkColumnModified("TableName"); }
        }

        private byte _DeleteSource;
        [Column("DeleteSource")]
        public byte DeleteSource
        {
            get { return _DeleteSource; }
            set { _DeleteSource = value; MarkColumnModified("DeleteSource"); }
        }

        /// <summary>
        /// This is declared with VersionColumn instead of Column, and its setter skips
        /// MarkColumnModified, so changes to it are never reported as modified columns.
        /// </summary>
        private long _VersionStamp;
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        public long VersionStamp
        {
            get { return _VersionStamp; }
            set { _VersionStamp = value; }
        }

        /// <summary>
        /// Disconnect and FieldToDisconnect are independent columns here. The class does not
        /// require a field name when the flag is true.
        /// </summary>
        private bool _Disconnect;
        [Column("Disconnect")]
        public bool Disconnect
        {
            get { return _Disconnect; }
            set { _Disconnect = value; MarkColumnModified("Disconnect"); }
        }

        private string _FieldToDisconnect;
        [Column("FieldToDisconnect")]
        public string FieldToDisconnect
        {
            get { return _FieldToDisconnect; }
            set { _FieldToDisconnect = value; MarkColumnModified("FieldToDisconnect"); }
        }
    }
}
