/*
 * Links one StandardDirectory row to another directory record on a given switch, with one row per
 * pairing and all three references stored as required GUIDs. The constructor gives every new
 * instance its own key, since the GUID primary key is not auto-incremented.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardDirectoryCiscoDirectoryAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardDirectoryCiscoDirectoryAssoc : CairsDBRecord<StandardDirectoryCiscoDirectoryAssoc>
    {
        public StandardDirectoryCiscoDirectoryAssoc()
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

        /// <summary>
        /// This column name ends in lower-case "Guid", unlike the others. The Column attribute and
        /// the MarkColumnModified string both spell it that way, so a rename must change them
        /// together.
        /// </summary>
        private System.Guid _CiscoDirectoryGuid;
        [Column("CiscoDirectoryGuid")]
        public System.Guid CiscoDirectoryGuid
        {
            get { return _CiscoDirectoryGuid; }
            set { _CiscoDirectoryGuid = value; MarkColumnModified("CiscoDirectoryGuid"); }
        }

        /// <summary>
        /// Set separately; nothing here checks that the two directories belong to this switch.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }
    }
}
