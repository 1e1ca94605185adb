/*
 * Maps one row of the CiscoDevicePool table through the attributes from Unique.Lib.NPoco, with its
 * own GUID key, the SwitchGUID it belongs to, a sync flag, the pool name and a JSON text column.
 * Every setter stores its value and then passes the column name to MarkColumnModified from
 * CairsDBRecord, even when the new value equals the old one.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoDevicePool")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDevicePool : CairsDBRecord<CiscoDevicePool>
    {
        public CiscoDevicePool()
        {
            // The key goes through the setter, so GUID is already reported as modified on a new
            // object; since AutoIncrement is false, this client-made value is the key that gets
            // inserted.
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

        private bool _Include_in_Sync;
        [Column("Include_in_Sync")]
        public bool Include_in_Sync
        {
            get { return _Include_in_Sync; }
            set { _Include_in_Sync = value; MarkColumnModified("Include_in_Sync"); }
        }

        /// <summary>
        /// Raw JSON text kept as a string; the class does no parsing or validation of it, so
        /// malformed text is stored as given.
        /// </summary>
        private string _DevicePoolJSON;
        [Column("DevicePoolJSON")]
        public string DevicePoolJSON
        {
            get { return _DevicePoolJSON; }
            set { _DevicePoolJSON = value; MarkColumnModified("DevicePoolJSON"); }
        }

        private string _Device_Pool;
        [Column("Device_Pool")]
        public string Device_Pool
        {
            get { return _Device_Pool; }
            set { _Device_Pool = value; MarkColumnModified("Device_Pool"); }
        }
    }
}
