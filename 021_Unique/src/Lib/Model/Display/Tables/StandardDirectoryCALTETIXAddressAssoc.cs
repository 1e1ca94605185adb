/*
 * Links a StandardDirectory to a CALTETIX address on one switch, storing both CALTETIXAddressGUID
 * and the CALTETIXAddressID text. The constructor assigns a new row key because the GUID primary
 * key is not auto-incremented.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardDirectoryCALTETIXAddressAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardDirectoryCALTETIXAddressAssoc : CairsDBRecord<StandardDirectoryCALTETIXAddressAssoc>
    {
        public StandardDirectoryCALTETIXAddressAssoc()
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
        /// CALTETIXAddressGUID and CALTETIXAddressID are separate columns. Setting one does not
        /// update the other, so the two can disagree if only one is changed.
        /// </summary>
        private System.Guid _CALTETIXAddressGUID;
        [Column("CALTETIXAddressGUID")]
        public System.Guid CALTETIXAddressGUID
        {
            get { return _CALTETIXAddressGUID; }
            set { _CALTETIXAddressGUID = value; MarkColumnModified("CALTETIXAddressGUID"); }
        }

        private string _CALTETIXAddressID;
        [Column("CALTETIXAddressID")]
        public string CALTETIXAddressID
        {
            get { return _CALTETIXAddressID; }
            set { _CALTETIXAddressID = value; MarkColumnModified("CALTETIXAddressID"); }
        }

        /// <summary>
        /// Required like the other keys; this Guid cannot be null.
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
