/*
 * Maps one NetworkDeviceConnection row, which pairs a trunk side and an access side plus a
 * free-text note. Each side carries a port Guid, an optional adapter-type Guid and an adapter
 * serial number. The key is a Guid generated in the constructor and written through the setter,
 * and every setter records its column with MarkColumnModified. The two sides are stored
 * independently, and the class does not check that they differ.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NetworkDeviceConnection")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NetworkDeviceConnection : CairsDBRecord<NetworkDeviceConnection>
    {
        /// <summary>
        /// Assigning through GUID marks the key column as modified on every new connection.
        /// </summary>
        public NetworkDeviceConnection()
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
        /// Both port Guids are non-nullable while both adapter-type Guids are nullable, so a
        /// connection always names two ports but may omit either adapter type.
        /// </summary>
        private System.Guid _TrunkPortGUID;
        [Column("TrunkPortGUID")]
        public System.Guid TrunkPortGUID
        {
            get { return _TrunkPortGUID; }
            set { _TrunkPortGUID = value; MarkColumnModified("TrunkPortGUID"); }
        }

        private System.Guid? _TrunkAdapterTypeGUID;
        [Column("TrunkAdapterTypeGUID")]
        public System.Guid? TrunkAdapterTypeGUID
        {
            get { return _TrunkAdapterTypeGUID; }
            set { _TrunkAdapterTypeGUID = value; MarkColumnModified("TrunkAdapterTypeGUID"); }
        }

        /// <summary>
        /// Serial numbers are plain strings with no link to the adapter-type columns, and setting
        /// one side's fields leaves the other side's fields unchanged.
        /// </summary>
        private string _Trunk_Adapter_Serial_Number;
        [Column("Trunk_Adapter_Serial_Number")]
        public string Trunk_Adapter_Serial_Number
        {
            get { return _Trunk_Adapter_Serial_Number; }
            set { _Trunk_Adapter_Serial_Number = value; MarkColumnModified("Trunk_Adapter_Serial_Number"); }
        }

        private System.Guid _AccessPortGUID;
        [Column("AccessPortGUID")]
        public System.Guid AccessPortGUID
        {
            get { return _AccessPortGUID; }
            set { _AccessPortGUID = value; MarkColumnModified("AccessPortGUID"); }
        }

        private System.Guid? _AccessAdapterTypeGUID;
        [Column("AccessAdapterTypeGUID")]
        public System.Guid? AccessAdapterTypeGUID
        {
            get { return _AccessAdapterTypeGUID; }
            set { _AccessAdapterTypeGUID = value; MarkColumnModified("AccessAdapterTypeGUID"); }
        }

        private string _Access_Adapter_Serial_Number;
        [Column("Access_Adapter_Serial_Number")]
        public string Access_Adapter_Serial_Number
        {
            get { return _Access_Adapter_Serial_Number; }
            set { _Access_Adapter_Serial_Number = value; MarkColumnModified("Access_Adapter_Serial_Number"); }
        }

        private string _Network_Device_Connection_Note;
        [Column("Network_Device_Connection_Note")]
        public string Network_Device_Connection_Note
        {
            get { return _Network_Device_Connection_Note; }
            set { _Network_Device_Connection_Note = value; MarkColumnModified("Network_Device_Connection_Note"); }
        }
    }
}
