/*
 * Maps a CustomerCodeNoticeBody row that holds an HTML body for a notice template. The row is
 * keyed by a GUID that the object generates itself, and every setter reports its column name to
 * the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeNoticeBody")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeNoticeBody : CairsDBRecord<CustomerCodeNoticeBody>
    {
        /// <summary>
        /// The key is declared with AutoIncrement = false, so NPoco does not expect the database to
        /// generate it. Each new instance therefore gets a fresh Guid, and because it is assigned
        /// through the property, MarkColumnModified("GUID") runs during construction.
        /// </summary>
        public CustomerCodeNoticeBody()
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

        private System.Guid _NoticeTemplateGUID;
        [Column("NoticeTemplateGUID")]
        public System.Guid NoticeTemplateGUID
        {
            get { return _NoticeTemplateGUID; }
            set { _NoticeTemplateGUID = value; MarkColumnModified("NoticeTemplateGUID"); }
        }

        /// <summary>
        /// The HTML text is stored and returned unchanged by this class.
        /// </summary>
        private string _DocumentBodyHTML;
        [Column("DocumentBodyHTML")]
        public string DocumentBodyHTML
        {
            get { return _DocumentBodyHTML; }
            set { _DocumentBodyHTML = value; MarkColumnModified("DocumentBodyHTML"); }
        }
    }
}
