/*
 * Maps rows of the CALTETIXLan table, each a named entry under a switch with four independent
 * flags. Each setter stores its value and reports the column name to MarkColumnModified. The
 * constructor gives a new instance its own GUID key, because the key is not generated by the
 * database.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXLan")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXLan : CairsDBRecord<CALTETIXLan>
    {
        public CALTETIXLan()
        {
            // Goes through the GUID setter, so the key column is marked modified from the start.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _CALTETIX_LAN_Name;
        [Column("CALTETIX_LAN_Name")]
        public string CALTETIX_LAN_Name
        {
            get { return _CALTETIX_LAN_Name; }
            set { _CALTETIX_LAN_Name = value; MarkColumnModified("CALTETIX_LAN_Name"); }
        }

        private bool _CALTETIX_LAN_Is_Default;
        /// <summary>
        /// Setting this flag affects only this instance; the class does not touch other rows of the
        /// same switch.
        /// </summary>
        [Column("CALTETIX_LAN_Is_Default")]
        public bool CALTETIX_LAN_Is_Default
        {
            get { return _CALTETIX_LAN_Is_Default; }
            set { _CALTETIX_LAN_Is_Default = value; MarkColumnModified("CALTETIX_LAN_Is_Default"); }
        }

        private bool _CALTETIX_LAN_PSTN_Failover;
        /// <summary>
        /// Like the other flags, this is false on a new instance until it is assigned, since the
        /// constructor sets only GUID.
        /// </summary>
        [Column("CALTETIX_LAN_PSTN_Failover")]
        public bool CALTETIX_LAN_PSTN_Failover
        {
            get { return _CALTETIX_LAN_PSTN_Failover; }
            set { _CALTETIX_LAN_PSTN_Failover = value; MarkColumnModified("CALTETIX_LAN_PSTN_Failover"); }
        }

        private bool _CALTETIX_LAN_Inter_LAN_Calls;
        /// <summary>
        /// Independent of the public and failover flags; no setter here changes another property.
        /// </summary>
        [Column("CALTETIX_LAN_Inter_LAN_Calls")]
        public bool CALTETIX_LAN_Inter_LAN_Calls
        {
            get { return _CALTETIX_LAN_Inter_LAN_Calls; }
            set { _CALTETIX_LAN_Inter_LAN_Calls = value; MarkColumnModified("CALTETIX_LAN_Inter_LAN_Calls"); }
        }

        private bool _CALTETIX_LAN_Public;
        /// <summary>
        /// Reassigning the same value still calls MarkColumnModified.
        /// </summary>
        [Column("CALTETIX_LAN_Public")]
        public bool CALTETIX_LAN_Public
        {
            get { return _CALTETIX_LAN_Public; }
            set { _CALTETIX_LAN_Public = value; MarkColumnModified("CALTETIX_LAN_Public"); }
        }
    }
}
