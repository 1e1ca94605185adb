/*
 * Maps rows of EmailAttachmentCount to a GUID and a nullable count. Each setter stores the value
 * and then passes the column name to MarkColumnModified. No primary key is declared, and no
 * constructor assigns EmailLogGuid.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EmailAttachmentCount")]
    [ExplicitColumns]
    [DisplayModel]
    public class EmailAttachmentCount : CairsDBRecord<EmailAttachmentCount>
    {
        private System.Guid _EmailLogGuid;
        [Column("EmailLogGuid")]
        public System.Guid EmailLogGuid
        {
            get { return _EmailLogGuid; }
            set { _EmailLogGuid = value; MarkColumnModified("EmailLogGuid"); }
        }

        /// <summary>
        /// Nullable, so a NULL column value maps to null rather than 0.
        /// </summary>
        private int? _Attachment_Count;
        [Column("Attachment_Count")]
        public int? Attachment_Count
        {
            get { return _Attachment_Count; }
            set { _Attachment_Count = value; MarkColumnModified("Attachment_Count"); }
        }
    }
}
