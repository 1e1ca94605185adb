/*
 * Maps a row of the RMSubscribers table, whose name is plural unlike the class name. Each row
 * links an RMGuid to a subscriber GUID under its own GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("RMSubscribers")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class RMSubscriber : CairsDBRecord<RMSubscriber>
    {
        /// <summary>
        /// The key is not auto-incremented, so a random GUID is assigned here through the setter.
        /// </summary>
        public RMSubscriber()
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
        /// Neither link is nullable, so both hold a value even when they have not been assigned.
        /// </summary>
        private System.Guid _RMGuid;
        [Column("RMGuid")]
        public System.Guid RMGuid
        {
            get { return _RMGuid; }
            set { _RMGuid = value; MarkColumnModified("RMGuid"); }
        }

        private System.Guid _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }
    }
}
