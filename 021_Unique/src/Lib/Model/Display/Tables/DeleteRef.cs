/*
 * Maps one DeleteRef row under a generated GUID key. It holds text for a user name, the delete
 * data and a message; a start date that is always present; confirm and finish dates that may be
 * null; a byte status; and an optional bulk GUID. VersionStamp is declared as a row-version
 * column, which NPoco checks on update to detect a concurrent change to the row.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DeleteRef")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DeleteRef : CairsDBRecord<DeleteRef>
    {
        public DeleteRef()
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

        private string _UserName;
        [Column("UserName")]
        public string UserName
        {
            get { return _UserName; }
            set { _UserName = value; MarkColumnModified("UserName"); }
        }

        private string _DeleteData;
        [Column("DeleteData")]
        public string DeleteData
        {
            get { return _DeleteData; }
            set { _DeleteData = value; MarkColumnModified("DeleteData"); }
        }

        /// <summary>
        /// DeleteStartDate is a non-nullable DateTime, so an unset start reads as DateTime.MinValue
        /// rather than null. The confirm and finish dates can stay null.
        /// </summary>
        private System.DateTime _DeleteStartDate;
        [Column("DeleteStartDate")]
        public System.DateTime DeleteStartDate
        {
            get { return _DeleteStartDate; }
            set { _DeleteStartDate = value; MarkColumnModified("DeleteStartDate"); }
        }

        private System.DateTime? _DeleteConfirmDate;
        [Column("DeleteConfirmDate")]
        public System.DateTime? DeleteConfirmDate
        {
            get { return _DeleteConfirmDate; }
            set { _DeleteConfirmDate = value; MarkColumnModified("DeleteConfirmDate"); }
        }

        private System.DateTime? _DeleteFinishDate;
        [Column("DeleteFinishDate")]
        public System.DateTime? DeleteFinishDate
        {
            get { return _DeleteFinishDate; }
            set { _DeleteFinishDate = value; MarkColumnModified("DeleteFinishDate"); }
        }

        /// <summary>
        /// DeleteStatus is a byte with no check here, so any value from 0 to 255 is accepted.
        /// </summary>
        private byte _DeleteStatus;
        [Column("DeleteStatus")]
        public byte DeleteStatus
        {
            get { return _DeleteStatus; }
            set { _DeleteStatus = value; MarkColumnModified("DeleteStatus"); }
        }

        private System.Guid? _BulkDeleteGUID;
        [Column("BulkDeleteGUID")]
        public System.Guid? BulkDeleteGUID
        {
            get { return _BulkDeleteGUID; }
            set { _BulkDeleteGUID = value; MarkColumnModified("BulkDeleteGUID"); }
        }

        private string _Message;
        [Column("Message")]
        public string Message
        {
            get { return _Message; }
            set { _Message = value; MarkColumnModified("Message"); }
        }

        /// <summary>
        /// Unlike the other setters, this one does not call MarkColumnModified, so assigning
        /// VersionStamp never reports a column change.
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
