/*
 * Maps one Notification row, keyed by a GUID that the constructor sets to a fresh Guid.NewGuid()
 * because the key is declared with AutoIncrement off. Besides the key, the row holds a separate
 * NotificationId, the target user, title and message, read state, an optional event type and
 * schema links. Dates are kept twice, as DateTime and as long, and the setters never derive one
 * from the other. Code that writes a notification therefore has to fill both members of each pair
 * itself.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Notification")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Notification : CairsDBRecord<Notification>
    {
        /// <summary>
        /// Assigning through the property rather than the field means the key is already marked
        /// modified when the object leaves the constructor.
        /// </summary>
        public Notification()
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
        /// NotificationId is a second, non-nullable GUID that the constructor leaves untouched, so
        /// it holds its default until set; nothing here ties it to GUID.
        /// </summary>
        private System.Guid _NotificationId;
        [Column("NotificationId")]
        public System.Guid NotificationId
        {
            get { return _NotificationId; }
            set { _NotificationId = value; MarkColumnModified("NotificationId"); }
        }

        private string _Title;
        [Column("Title")]
        public string Title
        {
            get { return _Title; }
            set { _Title = value; MarkColumnModified("Title"); }
        }

        private string _Message;
        [Column("Message")]
        public string Message
        {
            get { return _Message; }
            set { _Message = value; MarkColumnModified("Message"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// Setting CreationDate leaves UnixCreationDate unchanged and the reverse, so assigning
        /// only CreationDate keeps UnixCreationDate at 0.
        /// </summary>
        private System.DateTime _CreationDate;
        [Column("CreationDate")]
        public System.DateTime CreationDate
        {
            get { return _CreationDate; }
            set { _CreationDate = value; MarkColumnModified("CreationDate"); }
        }

        private long _UnixCreationDate;
        [Column("UnixCreationDate")]
        public long UnixCreationDate
        {
            get { return _UnixCreationDate; }
            set { _UnixCreationDate = value; MarkColumnModified("UnixCreationDate"); }
        }

        /// <summary>
        /// IsRead and the read dates are independent: setting IsRead to true does not stamp
        /// DateRead or UnixDateRead, which stay null until set, and only the two dates are
        /// nullable.
        /// </summary>
        private bool _IsRead;
        [Column("IsRead")]
        public bool IsRead
        {
            get { return _IsRead; }
            set { _IsRead = value; MarkColumnModified("IsRead"); }
        }

        private System.DateTime? _DateRead;
        [Column("DateRead")]
        public System.DateTime? DateRead
        {
            get { return _DateRead; }
            set { _DateRead = value; MarkColumnModified("DateRead"); }
        }

        private long? _UnixDateRead;
        [Column("UnixDateRead")]
        public long? UnixDateRead
        {
            get { return _UnixDateRead; }
            set { _UnixDateRead = value; MarkColumnModified("UnixDateRead"); }
        }

        private System.Guid? _EventTypeGUID;
        [Column("EventTypeGUID")]
        public System.Guid? EventTypeGUID
        {
            get { return _EventTypeGUID; }
            set { _EventTypeGUID = value; MarkColumnModified("EventTypeGUID"); }
        }

        /// <summary>
        /// EncodedHeading is stored exactly as assigned, and no encoding or decoding happens in
        /// this class.
        /// </summary>
        private string _EncodedHeading;
        [Column("EncodedHeading")]
        public string EncodedHeading
        {
            get { return _EncodedHeading; }
            set { _EncodedHeading = value; MarkColumnModified("EncodedHeading"); }
        }

        /// <summary>
        /// SchemaKey is a string and SchemaGUID a nullable GUID, and neither setter checks that the
        /// two agree.
        /// </summary>
        private string _SchemaKey;
        [Column("SchemaKey")]
        public string SchemaKey
        {
            get { return _SchemaKey; }
            set { _SchemaKey = value; MarkColumnModified("SchemaKey"); }
        }

        private System.Guid? _SchemaGUID;
        [Column("SchemaGUID")]
        public System.Guid? SchemaGUID
        {
            get { return _SchemaGUID; }
            set { _SchemaGUID = value; MarkColumnModified("SchemaGUID"); }
        }
    }
}
