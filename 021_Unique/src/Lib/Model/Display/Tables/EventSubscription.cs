/*
 * Maps a row of EventSubscription, pairing a UserGUID and an EventTypeGUID with an IsSubscribed
 * flag. The constructor generates the GUID key through its setter, and each setter reports its
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EventSubscription")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EventSubscription : CairsDBRecord<EventSubscription>
    {
        /// <summary>
        /// Generated here because the key is not auto-incremented. A loaded row that assigns GUID
        /// overwrites it.
        /// </summary>
        public EventSubscription()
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
        /// UserGUID and EventTypeGUID are non-nullable and are not set by the constructor, so they
        /// keep their defaults until assigned.
        /// </summary>
        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private System.Guid _EventTypeGUID;
        [Column("EventTypeGUID")]
        public System.Guid EventTypeGUID
        {
            get { return _EventTypeGUID; }
            set { _EventTypeGUID = value; MarkColumnModified("EventTypeGUID"); }
        }

        /// <summary>
        /// IsSubscribed is a non-nullable bool, so a new object reads false until set.
        /// </summary>
        private bool _IsSubscribed;
        [Column("IsSubscribed")]
        public bool IsSubscribed
        {
            get { return _IsSubscribed; }
            set { _IsSubscribed = value; MarkColumnModified("IsSubscribed"); }
        }
    }
}
