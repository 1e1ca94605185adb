/*
 * Maps one row of CALTETIXAddressStations, holding four non-nullable GUID columns, four nullable
 * GUID columns, a name, a port number and four flags. As in the other record types, each setter
 * stores its field and then calls MarkColumnModified with the column name. The class declares no
 * PrimaryKey attribute and has no constructor. So every GUID starts as Guid.Empty or null until a
 * value is assigned or loaded.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable makes the backing fields the serialized state, and restoring them bypasses the
    /// setters and their MarkColumnModified calls.
    /// </summary>
    [Serializable]
    [TableName("CALTETIXAddressStations")]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXAddressStation : CairsDBRecord<CALTETIXAddressStation>
    {
        /// <summary>
        /// This GUID, the next two and SwitchGUID below all start as Guid.Empty. Code creating a
        /// station row must set each one, since nothing in this class fills them.
        /// </summary>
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

        private System.Guid _CALTETIXDeviceGUID;
        [Column("CALTETIXDeviceGUID")]
        public System.Guid CALTETIXDeviceGUID
        {
            get { return _CALTETIXDeviceGUID; }
            set { _CALTETIXDeviceGUID = value; MarkColumnModified("CALTETIXDeviceGUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// The station name is null on a new instance until set or loaded.
        /// </summary>
        private string _CALTETIX_Station_Name;
        [Column("CALTETIX_Station_Name")]
        public string CALTETIX_Station_Name
        {
            get { return _CALTETIX_Station_Name; }
            set { _CALTETIX_Station_Name = value; MarkColumnModified("CALTETIX_Station_Name"); }
        }

        /// <summary>
        /// Port is a plain int with no range check here, so any value, including zero or a negative
        /// one, is accepted and marked modified.
        /// </summary>
        private int _CALTETIX_Port;
        [Column("CALTETIX_Port")]
        public int CALTETIX_Port
        {
            get { return _CALTETIX_Port; }
            set { _CALTETIX_Port = value; MarkColumnModified("CALTETIX_Port"); }
        }

        /// <summary>
        /// The four nullable GUIDs can be written as NULL. Assigning null still calls
        /// MarkColumnModified, so clearing one is recorded like any other change.
        /// </summary>
        private System.Guid? _CALTETIXProfileGUID;
        [Column("CALTETIXProfileGUID")]
        public System.Guid? CALTETIXProfileGUID
        {
            get { return _CALTETIXProfileGUID; }
            set { _CALTETIXProfileGUID = value; MarkColumnModified("CALTETIXProfileGUID"); }
        }

        private System.Guid? _CALTETIXZoneGUID;
        [Column("CALTETIXZoneGUID")]
        public System.Guid? CALTETIXZoneGUID
        {
            get { return _CALTETIXZoneGUID; }
            set { _CALTETIXZoneGUID = value; MarkColumnModified("CALTETIXZoneGUID"); }
        }

        private System.Guid? _CALTETIXPickupGroupGUID;
        [Column("CALTETIXPickupGroupGUID")]
        public System.Guid? CALTETIXPickupGroupGUID
        {
            get { return _CALTETIXPickupGroupGUID; }
            set { _CALTETIXPickupGroupGUID = value; MarkColumnModified("CALTETIXPickupGroupGUID"); }
        }

        private System.Guid? _CALTETIXTelephonyAreaGUID;
        [Column("CALTETIXTelephonyAreaGUID")]
        public System.Guid? CALTETIXTelephonyAreaGUID
        {
            get { return _CALTETIXTelephonyAreaGUID; }
            set { _CALTETIXTelephonyAreaGUID = value; MarkColumnModified("CALTETIXTelephonyAreaGUID"); }
        }

        /// <summary>
        /// The four station flags read false on a new instance.
        /// </summary>
        private bool _CALTETIX_Station_In_Service;
        [Column("CALTETIX_Station_In_Service")]
        public bool CALTETIX_Station_In_Service
        {
            get { return _CALTETIX_Station_In_Service; }
            set { _CALTETIX_Station_In_Service = value; MarkColumnModified("CALTETIX_Station_In_Service"); }
        }

        private bool _CALTETIX_Station_Drop_Loop_Current;
        [Column("CALTETIX_Station_Drop_Loop_Current")]
        public bool CALTETIX_Station_Drop_Loop_Current
        {
            get { return _CALTETIX_Station_Drop_Loop_Current; }
            set { _CALTETIX_Station_Drop_Loop_Current = value; MarkColumnModified("CALTETIX_Station_Drop_Loop_Current"); }
        }

        private bool _CALTETIX_Station_Stutter_Dial_Tone;
        [Column("CALTETIX_Station_Stutter_Dial_Tone")]
        public bool CALTETIX_Station_Stutter_Dial_Tone
        {
            get { return _CALTETIX_Station_Stutter_Dial_Tone; }
            set { _CALTETIX_Station_Stutter_Dial_Tone = value; MarkColumnModified("CALTETIX_Station_Stutter_Dial_Tone"); }
        }

        private bool _CALTETIX_Station_Hot_Desk_Enabled;
        [Column("CALTETIX_Station_Hot_Desk_Enabled")]
        public bool CALTETIX_Station_Hot_Desk_Enabled
        {
            get { return _CALTETIX_Station_Hot_Desk_Enabled; }
            set { _CALTETIX_Station_Hot_Desk_Enabled = value; MarkColumnModified("CALTETIX_Station_Hot_Desk_Enabled"); }
        }
    }
}
