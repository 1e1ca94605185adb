/*
 * Maps a row of the EmailTemplate table, keyed by a GUID. Because the key is not auto-incremented,
 * the constructor fills the GUID with Guid.NewGuid(), going through the setter. Event, Subject,
 * Body and Variables are plain strings, and each setter reports its column name to
 * MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EmailTemplate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EmailTemplate : CairsDBRecord<EmailTemplate>
    {
        public EmailTemplate()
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

        private string _Event;
        [Column("Event")]
        public string Event
        {
            get { return _Event; }
            set { _Event = value; MarkColumnModified("Event"); }
        }

        private string _Subject;
        [Column("Subject")]
        public string Subject
        {
            get { return _Subject; }
            set { _Subject = value; MarkColumnModified("Subject"); }
        }

        private string _Body;
        [Column("Body")]
        public string Body
        {
            get { return _Body; }
            set { _Body = value; MarkColumnModified("Body"); }
        }

        private string _Variables;
        [Column("Variables")]
        public string Variables
        {
            get { return _Variables; }
            set { _Variables = value; MarkColumnModified("Variables"); }
        }

        /// <summary>
        /// Three-state: true, false or null. Code reading it must choose how to treat null, for
        /// example with Enabled == true or Enabled ?? false.
        /// </summary>
        private bool? _Enabled;
        [Column("Enabled")]
        public bool? Enabled
        {
            get { return _Enabled; }
            set { _Enabled = value; MarkColumnModified("Enabled"); }
        }
    }
}
