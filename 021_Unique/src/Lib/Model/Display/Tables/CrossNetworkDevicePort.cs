/*
 * Maps one row of CrossNetworkDevicePort, which links a cross connect and a numbered jack port to
 * a NetworkDevicePortGUID. The row also has optional jack and access adapter types with their
 * serial numbers, plus a note. GUID is a code-assigned primary key (AutoIncrement = false), so the
 * constructor creates it, and each setter stores its value and then reports the column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CrossNetworkDevicePort")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CrossNetworkDevicePort : CairsDBRecord<CrossNetworkDevicePort>
    {
        /// <summary>
        /// Sets the key through the property, so it is marked from construction onward; assigning a
        /// loaded or existing value afterwards overwrites it.
        /// </summary>
        public CrossNetworkDevicePort()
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

        private System.Guid _CrossConnectGUID;
        [Column("CrossConnectGUID")]
        public System.Guid CrossConnectGUID
        {
            get { return _CrossConnectGUID; }
            set { _CrossConnectGUID = value; MarkColumnModified("CrossConnectGUID"); }
        }

        /// <summary>
        /// Non-nullable int, so an unset record has port number 0 rather than null.
        /// </summary>
        private int _Jack_Port_Number;
        [Column("Jack_Port_Number")]
        public int Jack_Port_Number
        {
            get { return _Jack_Port_Number; }
            set { _Jack_Port_Number = value; MarkColumnModified("Jack_Port_Number"); }
        }

        /// <summary>
        /// Each adapter is described by a nullable type GUID and a serial string; the two are set
        /// on their own, so either one can be present without the other.
        /// </summary>
        private System.Guid? _JackAdapterTypeGUID;
        [Column("JackAdapterTypeGUID")]
        public System.Guid? JackAdapterTypeGUID
        {
            get { return _JackAdapterTypeGUID; }
            set { _JackAdapterTypeGUID = value; MarkColumnModified("JackAdapterTypeGUID"); }
        }

        private string _Jack_Adapter_Serial_Number;
        [Column("Jack_Adapter_Serial_Number")]
        public string Jack_Adapter_Serial_Number
        {
            get { return _Jack_Adapter_Serial_Number; }
            set { _Jack_Adapter_Serial_Number = value; MarkColumnModified("Jack_Adapter_Serial_Number"); }
        }

        /// <summary>
        /// Non-nullable, unlike the adapter type GUIDs, so it reads as Guid.Empty until it is
        /// assigned.
        /// </summary>
        private System.Guid _NetworkDevicePortGUID;
        [Column("NetworkDevicePortGUID")]
        public System.Guid NetworkDevicePortGUID
        {
            get { return _NetworkDevicePortGUID; }
            set { _NetworkDevicePortGUID = value; MarkColumnModified("NetworkDevicePortGUID"); }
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

        /// <summary>
        /// Free-text note, null when it has not been set.
        /// </summary>
        private string _Network_Device_Connection_Note;
        [Column("Network_Device_Connection_Note")]
        public string Network_Device_Connection_Note
        {
            get { return _Network_Device_Connection_Note; }
            set { _Network_Device_Connection_Note = value; MarkColumnModified("Network_Device_Connection_Note"); }
        }
    }
}
