/*
 * Maps a CustomerCodeNoticeMain row holding a notice name and email subject. The row is keyed by a
 * GUID that each new instance generates for itself.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeNoticeMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeNoticeMain : CairsDBRecord<CustomerCodeNoticeMain>
    {
        /// <summary>
        /// Because the GUID key is not auto-incremented, the key comes from here; a loaded row
        /// later overwrites this generated value through the same setter.
        /// </summary>
        public CustomerCodeNoticeMain()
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

        private string _Notice_Name;
        [Column("Notice_Name")]
        public string Notice_Name
        {
            get { return _Notice_Name; }
            set { _Notice_Name = value; MarkColumnModified("Notice_Name"); }
        }

        /// <summary>
        /// The subject text is stored as given, with no trimming or length check here.
        /// </summary>
        private string _Email_Subject;
        [Column("Email_Subject")]
        public string Email_Subject
        {
            get { return _Email_Subject; }
            set { _Email_Subject = value; MarkColumnModified("Email_Subject"); }
        }
    }
}
