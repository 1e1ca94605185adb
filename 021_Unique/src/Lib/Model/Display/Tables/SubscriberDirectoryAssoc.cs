/*
 * Maps SubscriberDirectoryAssoc rows, each linking one SubscriberMainGUID to one DirectoryLineGUID
 * under its own GUID key. The key is not auto-incremented, so the constructor assigns a fresh
 * Guid.NewGuid() to each new instance. Each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SubscriberDirectoryAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SubscriberDirectoryAssoc : CairsDBRecord<SubscriberDirectoryAssoc>
    {
        public SubscriberDirectoryAssoc()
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
        /// Nothing here checks that the linked GUIDs exist or that a pair is unique; both default
        /// to Guid.Empty until set.
        /// </summary>
        private System.Guid _SubscriberMainGUID;
        [Column("SubscriberMainGUID")]
        public System.Guid SubscriberMainGUID
        {
            get { return _SubscriberMainGUID; }
            set { _SubscriberMainGUID = value; MarkColumnModified("SubscriberMainGUID"); }
        }

        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }
    }
}
