/*
 * Maps one row of ConnectivityMainWithPort. A row combines assignment, site and building identity
 * and a network device port (its GUID, device identifier and port number). It also holds floor,
 * room and jack, three misc columns, a dedicated-plant byte, and a separate port GUID and name.
 * Properties are independent: each setter stores the value, then calls MarkColumnModified with its
 * column name. GUID, BuildingGUID and Dedicated_Plant are the only non-nullable value columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns means only the seventeen [Column] properties are mapped, and any property
    /// without that attribute stays out of NPoco reads and writes.
    /// </summary>
    [Serializable]
    [TableName("ConnectivityMainWithPort")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectivityMainWithPort : CairsDBRecord<ConnectivityMainWithPort>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _AssignmentGUID;
        /// <summary>
        /// Nullable, so null means no assignment value. ConnectivityListView has a column of the
        /// same name and type.
        /// </summary>
        [Column("AssignmentGUID")]
        public System.Guid? AssignmentGUID
        {
            get { return _AssignmentGUID; }
            set { _AssignmentGUID = value; MarkColumnModified("AssignmentGUID"); }
        }

        private System.Guid? _SiteGUID;
        /// <summary>
        /// SiteGUID is nullable while BuildingGUID below is not, so a row can carry a building
        /// without a site value.
        /// </summary>
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _NetworkDevicePortGUID;
        /// <summary>
        /// NetworkDevicePortGUID and PortGUID further down are separate nullable columns, and
        /// setting one leaves the other untouched.
        /// </summary>
        [Column("NetworkDevicePortGUID")]
        public System.Guid? NetworkDevicePortGUID
        {
            get { return _NetworkDevicePortGUID; }
            set { _NetworkDevicePortGUID = value; MarkColumnModified("NetworkDevicePortGUID"); }
        }

        private string _Network_Device_Identifier;
        [Column("Network_Device_Identifier")]
        public string Network_Device_Identifier
        {
            get { return _Network_Device_Identifier; }
            set { _Network_Device_Identifier = value; MarkColumnModified("Network_Device_Identifier"); }
        }

        private int? _Device_Port_Number;
        /// <summary>
        /// Nullable int: null when no device port number is present, otherwise any 32-bit value,
        /// since the setter does no range check.
        /// </summary>
        [Column("Device_Port_Number")]
        public int? Device_Port_Number
        {
            get { return _Device_Port_Number; }
            set { _Device_Port_Number = value; MarkColumnModified("Device_Port_Number"); }
        }

        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Jack;
        [Column("Jack")]
        public string Jack
        {
            get { return _Jack; }
            set { _Jack = value; MarkColumnModified("Jack"); }
        }

        private string _Connectivity_Misc_1;
        [Column("Connectivity_Misc_1")]
        public string Connectivity_Misc_1
        {
            get { return _Connectivity_Misc_1; }
            set { _Connectivity_Misc_1 = value; MarkColumnModified("Connectivity_Misc_1"); }
        }

        private string _Connectivity_Misc_2;
        [Column("Connectivity_Misc_2")]
        public string Connectivity_Misc_2
        {
            get { return _Connectivity_Misc_2; }
            set { _Connectivity_Misc_2 = value; MarkColumnModified("Connectivity_Misc_2"); }
        }

        private string _Connectivity_Misc_3;
        [Column("Connectivity_Misc_3")]
        public string Connectivity_Misc_3
        {
            get { return _Connectivity_Misc_3; }
            set { _Connectivity_Misc_3 = value; MarkColumnModified("Connectivity_Misc_3"); }
        }

        private byte _Dedicated_Plant;
        /// <summary>
        /// Spelled Dedicated_Plant here but DedicatedPlant in ConnectivityListView. Both are
        /// non-nullable bytes, so a row always has a value from 0 to 255.
        /// </summary>
        [Column("Dedicated_Plant")]
        public byte Dedicated_Plant
        {
            get { return _Dedicated_Plant; }
            set { _Dedicated_Plant = value; MarkColumnModified("Dedicated_Plant"); }
        }

        private System.Guid? _PortGUID;
        [Column("PortGUID")]
        public System.Guid? PortGUID
        {
            get { return _PortGUID; }
            set { _PortGUID = value; MarkColumnModified("PortGUID"); }
        }

        private string _Port;
        /// <summary>
        /// Port holds text, separate from the numeric Device_Port_Number above.
        /// </summary>
        [Column("Port")]
        public string Port
        {
            get { return _Port; }
            set { _Port = value; MarkColumnModified("Port"); }
        }
    }
}
