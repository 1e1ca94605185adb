/*
 * Links one StandardButton to one CALTETIX station address on a given switch, with one row per
 * pairing and all three references held as required GUIDs. Each instance gets its own row key from
 * the constructor, since the table's GUID is not auto-incremented.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardButtonCALTETIXStationAddressAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardButtonCALTETIXStationAddressAssoc : CairsDBRecord<StandardButtonCALTETIXStationAddressAssoc>
    {
        public StandardButtonCALTETIXStationAddressAssoc()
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
        /// Nothing here prevents two rows from pairing the same button and station address.
        /// </summary>
        private System.Guid _StandardButtonGUID;
        [Column("StandardButtonGUID")]
        public System.Guid StandardButtonGUID
        {
            get { return _StandardButtonGUID; }
            set { _StandardButtonGUID = value; MarkColumnModified("StandardButtonGUID"); }
        }

        private System.Guid _CALTETIXStationAddressGUID;
        [Column("CALTETIXStationAddressGUID")]
        public System.Guid CALTETIXStationAddressGUID
        {
            get { return _CALTETIXStationAddressGUID; }
            set { _CALTETIXStationAddressGUID = value; MarkColumnModified("CALTETIXStationAddressGUID"); }
        }

        /// <summary>
        /// Set independently of the other two keys, and no check here ties the switch to the button
        /// or the address.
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
