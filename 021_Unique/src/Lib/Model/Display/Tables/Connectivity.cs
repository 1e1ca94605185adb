/*
 * Holds one row of Connectivity. It ties an optional AssignmentGUID to a required BuildingGUID and
 * to optional site, cross network, network device and port GUIDs. It also records location text
 * (alternate location, directory building name, floor, room, jack), three misc fields,
 * coordinates, a Dedicated_Plant byte with an optional DedicatedPortGUID, a Connection_Sequence
 * and an Include_In_911 byte. Only GUID, BuildingGUID, Dedicated_Plant and Include_In_911 are
 * non-nullable. There is no declared key and no constructor. Each setter stores the value and then
 * reports the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Connectivity")]
    [ExplicitColumns]
    [DisplayModel]
    public class Connectivity : CairsDBRecord<Connectivity>
    {
        /// <summary>
        /// No code here generates GUID; it carries whatever value a load or an assignment gives it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// AssignmentGUID and SiteGUID are nullable while BuildingGUID below is not, so a row with
        /// no building value still carries the default Guid.
        /// </summary>
        private System.Guid? _AssignmentGUID;
        [Column("AssignmentGUID")]
        public System.Guid? AssignmentGUID
        {
            get { return _AssignmentGUID; }
            set { _AssignmentGUID = value; MarkColumnModified("AssignmentGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// CrossNetworkGUID, NetworkDeviceGUID and NetworkDevicePortGUID are each Guid?, so any of
        /// them can be absent independently of the others.
        /// </summary>
        private System.Guid? _CrossNetworkGUID;
        [Column("CrossNetworkGUID")]
        public System.Guid? CrossNetworkGUID
        {
            get { return _CrossNetworkGUID; }
            set { _CrossNetworkGUID = value; MarkColumnModified("CrossNetworkGUID"); }
        }

        private System.Guid? _NetworkDeviceGUID;
        [Column("NetworkDeviceGUID")]
        public System.Guid? NetworkDeviceGUID
        {
            get { return _NetworkDeviceGUID; }
            set { _NetworkDeviceGUID = value; MarkColumnModified("NetworkDeviceGUID"); }
        }

        private System.Guid? _NetworkDevicePortGUID;
        [Column("NetworkDevicePortGUID")]
        public System.Guid? NetworkDevicePortGUID
        {
            get { return _NetworkDevicePortGUID; }
            set { _NetworkDevicePortGUID = value; MarkColumnModified("NetworkDevicePortGUID"); }
        }

        /// <summary>
        /// The location text fields accept any string, including null; the setters do no trimming
        /// or validation.
        /// </summary>
        private string _Alternate_Location;
        [Column("Alternate_Location")]
        public string Alternate_Location
        {
            get { return _Alternate_Location; }
            set { _Alternate_Location = value; MarkColumnModified("Alternate_Location"); }
        }

        private string _Directory_Building_Name;
        [Column("Directory_Building_Name")]
        public string Directory_Building_Name
        {
            get { return _Directory_Building_Name; }
            set { _Directory_Building_Name = value; MarkColumnModified("Directory_Building_Name"); }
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

        /// <summary>
        /// Dedicated_Plant is a non-nullable byte (0 to 255), while DedicatedPortGUID below is
        /// optional, so the types do not tie the two together.
        /// </summary>
        private byte _Dedicated_Plant;
        [Column("Dedicated_Plant")]
        public byte Dedicated_Plant
        {
            get { return _Dedicated_Plant; }
            set { _Dedicated_Plant = value; MarkColumnModified("Dedicated_Plant"); }
        }

        private System.Guid? _DedicatedPortGUID;
        [Column("DedicatedPortGUID")]
        public System.Guid? DedicatedPortGUID
        {
            get { return _DedicatedPortGUID; }
            set { _DedicatedPortGUID = value; MarkColumnModified("DedicatedPortGUID"); }
        }

        /// <summary>
        /// Latitude, Longitude and Elevation are double?, so a row can lack coordinates entirely.
        /// The setters apply no range check to the values.
        /// </summary>
        private double? _Latitude;
        [Column("Latitude")]
        public double? Latitude
        {
            get { return _Latitude; }
            set { _Latitude = value; MarkColumnModified("Latitude"); }
        }

        private double? _Longitude;
        [Column("Longitude")]
        public double? Longitude
        {
            get { return _Longitude; }
            set { _Longitude = value; MarkColumnModified("Longitude"); }
        }

        private double? _Elevation;
        [Column("Elevation")]
        public double? Elevation
        {
            get { return _Elevation; }
            set { _Elevation = value; MarkColumnModified("Elevation"); }
        }

        /// <summary>
        /// Connection_Sequence is an int?, so an unset sequence is null rather than 0, unlike
        /// Sequence_in_Run in ConnectionGroupSequence.
        /// </summary>
        private int? _Connection_Sequence;
        [Column("Connection_Sequence")]
        public int? Connection_Sequence
        {
            get { return _Connection_Sequence; }
            set { _Connection_Sequence = value; MarkColumnModified("Connection_Sequence"); }
        }

        /// <summary>
        /// Include_In_911 is a byte, not a bool, so it can hold any value from 0 to 255 and reads
        /// as 0 when never set.
        /// </summary>
        private byte _Include_In_911;
        [Column("Include_In_911")]
        public byte Include_In_911
        {
            get { return _Include_In_911; }
            set { _Include_In_911 = value; MarkColumnModified("Include_In_911"); }
        }
    }
}
