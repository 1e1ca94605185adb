/*
 * Maps one row of the CALTETIXStationAddressAssoc table, holding a switch GUID, a station GUID and
 * an address GUID with four flags and an optional priority. Every property setter first stores the
 * value in its private field and then passes the column name to MarkColumnModified from the
 * CairsDBRecord base. Because of this, every assignment goes through that call, including the one
 * in the constructor. The GUID key is created in code, not by the database.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXStationAddressAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXStationAddressAssoc : CairsDBRecord<CALTETIXStationAddressAssoc>
    {
        /// <summary>
        /// The assignment goes through the property rather than the field, so a fresh object
        /// already has GUID marked as modified. A row loaded from the table that sets GUID replaces
        /// the generated value.
        /// </summary>
        public CALTETIXStationAddressAssoc()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // This literal repeats the Column attribute name. If one is renamed without the other,
            // the two no longer name the same column.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _CALTETIXStationGUID;
        [Column("CALTETIXStationGUID")]
        public System.Guid CALTETIXStationGUID
        {
            get { return _CALTETIXStationGUID; }
            set { _CALTETIXStationGUID = value; MarkColumnModified("CALTETIXStationGUID"); }
        }

        private System.Guid _CALTETIXAddressGUID;
        [Column("CALTETIXAddressGUID")]
        public System.Guid CALTETIXAddressGUID
        {
            get { return _CALTETIXAddressGUID; }
            set { _CALTETIXAddressGUID = value; MarkColumnModified("CALTETIXAddressGUID"); }
        }

        /// <summary>
        /// The four flags are plain bool, so they cannot hold null, and a new instance starts with
        /// each of them false.
        /// </summary>
        private bool _CALTETIX_Station_Address_Is_Primary_Address;
        [Column("CALTETIX_Station_Address_Is_Primary_Address")]
        public bool CALTETIX_Station_Address_Is_Primary_Address
        {
            get { return _CALTETIX_Station_Address_Is_Primary_Address; }
            set { _CALTETIX_Station_Address_Is_Primary_Address = value; MarkColumnModified("CALTETIX_Station_Address_Is_Primary_Address"); }
        }

        private bool _CALTETIX_Station_Address_Is_Owner;
        [Column("CALTETIX_Station_Address_Is_Owner")]
        public bool CALTETIX_Station_Address_Is_Owner
        {
            get { return _CALTETIX_Station_Address_Is_Owner; }
            set { _CALTETIX_Station_Address_Is_Owner = value; MarkColumnModified("CALTETIX_Station_Address_Is_Owner"); }
        }

        private bool _CALTETIX_Station_Address_Do_Not_Disturb;
        [Column("CALTETIX_Station_Address_Do_Not_Disturb")]
        public bool CALTETIX_Station_Address_Do_Not_Disturb
        {
            get { return _CALTETIX_Station_Address_Do_Not_Disturb; }
            set { _CALTETIX_Station_Address_Do_Not_Disturb = value; MarkColumnModified("CALTETIX_Station_Address_Do_Not_Disturb"); }
        }

        private bool _CALTETIX_Station_Address_Message_Waiting;
        [Column("CALTETIX_Station_Address_Message_Waiting")]
        public bool CALTETIX_Station_Address_Message_Waiting
        {
            get { return _CALTETIX_Station_Address_Message_Waiting; }
            set { _CALTETIX_Station_Address_Message_Waiting = value; MarkColumnModified("CALTETIX_Station_Address_Message_Waiting"); }
        }

        /// <summary>
        /// Nullable, so null stays distinct from 0: a row can have no priority at all, while 0 is a
        /// real value.
        /// </summary>
        private int? _CALTETIX_Station_Address_Group_Priority;
        [Column("CALTETIX_Station_Address_Group_Priority")]
        public int? CALTETIX_Station_Address_Group_Priority
        {
            get { return _CALTETIX_Station_Address_Group_Priority; }
            set { _CALTETIX_Station_Address_Group_Priority = value; MarkColumnModified("CALTETIX_Station_Address_Group_Priority"); }
        }
    }
}
