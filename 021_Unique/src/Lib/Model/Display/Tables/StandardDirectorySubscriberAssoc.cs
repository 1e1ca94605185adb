/*
 * Maps the StandardDirectorySubscriberAssoc table, pairing a standard directory GUID with a
 * subscriber GUID. Each row has its own key in GUID, declared as a primary key without
 * auto-increment.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardDirectorySubscriberAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardDirectorySubscriberAssoc : CairsDBRecord<StandardDirectorySubscriberAssoc>
    {
        /// <summary>
        /// Assigns a fresh Guid.NewGuid() through the property, so the key is set and reported to
        /// MarkColumnModified before any other assignment. Assigning GUID afterwards replaces it.
        /// </summary>
        public StandardDirectorySubscriberAssoc()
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

        private System.Guid _StandardDirectoryGUID;
        [Column("StandardDirectoryGUID")]
        public System.Guid StandardDirectoryGUID
        {
            get { return _StandardDirectoryGUID; }
            set { _StandardDirectoryGUID = value; MarkColumnModified("StandardDirectoryGUID"); }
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
