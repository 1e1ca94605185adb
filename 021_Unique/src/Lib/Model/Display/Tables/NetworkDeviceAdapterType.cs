/*
 * Maps a NetworkDeviceAdapterType row that holds an application-generated Guid key, a name string
 * and two non-nullable Guid columns. Each setter stores its value and calls MarkColumnModified
 * with the column name, and the constructor sets GUID through its setter, so a new instance starts
 * with that column already marked.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NetworkDeviceAdapterType")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NetworkDeviceAdapterType : CairsDBRecord<NetworkDeviceAdapterType>
    {
        public NetworkDeviceAdapterType()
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

        private string _Network_Device_Adapter_Type;
        [Column("Network_Device_Adapter_Type")]
        public string Network_Device_Adapter_Type
        {
            get { return _Network_Device_Adapter_Type; }
            set { _Network_Device_Adapter_Type = value; MarkColumnModified("Network_Device_Adapter_Type"); }
        }

        /// <summary>
        /// MediaTypeGUID and WANPortTypeGUID are non-nullable, so this class cannot leave either of
        /// them as NULL.
        /// </summary>
        private System.Guid _MediaTypeGUID;
        [Column("MediaTypeGUID")]
        public System.Guid MediaTypeGUID
        {
            get { return _MediaTypeGUID; }
            set { _MediaTypeGUID = value; MarkColumnModified("MediaTypeGUID"); }
        }

        private System.Guid _WANPortTypeGUID;
        [Column("WANPortTypeGUID")]
        public System.Guid WANPortTypeGUID
        {
            get { return _WANPortTypeGUID; }
            set { _WANPortTypeGUID = value; MarkColumnModified("WANPortTypeGUID"); }
        }
    }
}
