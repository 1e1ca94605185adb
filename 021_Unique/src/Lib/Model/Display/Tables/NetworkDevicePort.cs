/*
 * Maps one NetworkDevicePort row: the owning device Guid, an optional port-type Guid, a mode byte,
 * a number, a name, working and reserved flags, and a description. The constructor assigns a new
 * Guid key through the setter, and each setter records its column through MarkColumnModified.
 * Values are stored exactly as given.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NetworkDevicePort")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NetworkDevicePort : CairsDBRecord<NetworkDevicePort>
    {
        public NetworkDevicePort()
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

        private System.Guid _NetworkDeviceGUID;
        [Column("NetworkDeviceGUID")]
        public System.Guid NetworkDeviceGUID
        {
            get { return _NetworkDeviceGUID; }
            set { _NetworkDeviceGUID = value; MarkColumnModified("NetworkDeviceGUID"); }
        }

        /// <summary>
        /// PortTypeGUID may be null while NetworkDeviceGUID may not, so a port can exist without a
        /// type but not without a device value.
        /// </summary>
        private System.Guid? _PortTypeGUID;
        [Column("PortTypeGUID")]
        public System.Guid? PortTypeGUID
        {
            get { return _PortTypeGUID; }
            set { _PortTypeGUID = value; MarkColumnModified("PortTypeGUID"); }
        }

        /// <summary>
        /// Device_Port_Mode is a byte from 0 to 255, and this class does not interpret its values.
        /// </summary>
        private byte _Device_Port_Mode;
        [Column("Device_Port_Mode")]
        public byte Device_Port_Mode
        {
            get { return _Device_Port_Mode; }
            set { _Device_Port_Mode = value; MarkColumnModified("Device_Port_Mode"); }
        }

        /// <summary>
        /// There is no uniqueness check here, so two ports on one device may share a number unless
        /// something else prevents it.
        /// </summary>
        private int _Device_Port_Number;
        [Column("Device_Port_Number")]
        public int Device_Port_Number
        {
            get { return _Device_Port_Number; }
            set { _Device_Port_Number = value; MarkColumnModified("Device_Port_Number"); }
        }

        private string _Device_Port_Name;
        [Column("Device_Port_Name")]
        public string Device_Port_Name
        {
            get { return _Device_Port_Name; }
            set { _Device_Port_Name = value; MarkColumnModified("Device_Port_Name"); }
        }

        /// <summary>
        /// Both flags are non-nullable bools that start false, so a new port reads as not working
        /// and not reserved until they are set.
        /// </summary>
        private bool _Device_Port_Is_Working;
        [Column("Device_Port_Is_Working")]
        public bool Device_Port_Is_Working
        {
            get { return _Device_Port_Is_Working; }
            set { _Device_Port_Is_Working = value; MarkColumnModified("Device_Port_Is_Working"); }
        }

        private bool _Device_Port_Is_Reserved;
        [Column("Device_Port_Is_Reserved")]
        public bool Device_Port_Is_Reserved
        {
            get { return _Device_Port_Is_Reserved; }
            set { _Device_Port_Is_Reserved = value; MarkColumnModified("Device_Port_Is_Reserved"); }
        }

        private string _Device_Port_Description;
        [Column("Device_Port_Description")]
        public string Device_Port_Description
        {
            get { return _Device_Port_Description; }
            set { _Device_Port_Description = value; MarkColumnModified("Device_Port_Description"); }
        }
    }
}
