/*
 * Maps rows of the EmailAttachment table to objects. Each one has its own Guid key, a Guid of the
 * same type as the related log entry's, a file name, the raw attachment bytes and an optional
 * size, and each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EmailAttachment")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EmailAttachment : CairsDBRecord<EmailAttachment>
    {
        /// <summary>
        /// Supplies the key because the database does not generate it for this table.
        /// </summary>
        public EmailAttachment()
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

        private System.Guid _EmailLogGuid;
        [Column("EmailLogGuid")]
        public System.Guid EmailLogGuid
        {
            get { return _EmailLogGuid; }
            set { _EmailLogGuid = value; MarkColumnModified("EmailLogGuid"); }
        }

        private string _File_Name;
        [Column("File_Name")]
        public string File_Name
        {
            get { return _File_Name; }
            set { _File_Name = value; MarkColumnModified("File_Name"); }
        }

        /// <summary>
        /// The setter stores the array reference that is passed in without copying it, so later
        /// changes to that array by the caller also show through this property.
        /// </summary>
        private byte[] _AttachmentBytes;
        [Column("AttachmentBytes")]
        public byte[] AttachmentBytes
        {
            get { return _AttachmentBytes; }
            set { _AttachmentBytes = value; MarkColumnModified("AttachmentBytes"); }
        }

        /// <summary>
        /// Nullable and set on its own. Nothing here keeps it equal to AttachmentBytes.Length, so
        /// the two can disagree.
        /// </summary>
        private long? _File_Size;
        [Column("File_Size")]
        public long? File_Size
        {
            get { return _File_Size; }
            set { _File_Size = value; MarkColumnModified("File_Size"); }
        }
    }
}
