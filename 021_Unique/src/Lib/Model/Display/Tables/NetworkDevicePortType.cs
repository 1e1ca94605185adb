/*
 * Maps a NetworkDevicePortType row that holds only a name and a Guid key; the constructor
 * generates the key and assigns it through the setter, which marks the GUID column as modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NetworkDevicePortType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NetworkDevicePortType : CairsDBRecord<NetworkDevicePortType>
    {
        public NetworkDevicePortType()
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
        /// The type name is free text, and this class applies no uniqueness check to it.
        /// </summary>
        private string _Network_Device_Port_Type;
        [Column("Network_Device_Port_Type")]
        public string Network_Device_Port_Type
        {
            get { return _Network_Device_Port_Type; }
            set { _Network_Device_Port_Type = value; MarkColumnModified("Network_Device_Port_Type"); }
        }
    }
}
