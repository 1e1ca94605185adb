/*
 * Maps one row of the CiscoCommonDeviceConfiguration table: a GUID key, the SwitchGUID it belongs
 * to and one text value. Each setter stores its value, then passes the column's name to
 * MarkColumnModified on the base record.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoCommonDeviceConfiguration")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoCommonDeviceConfiguration : CairsDBRecord<CiscoCommonDeviceConfiguration>
    {
        public CiscoCommonDeviceConfiguration()
        {
            // This assignment goes through the setter, so a fresh record already has GUID marked
            // modified. AutoIncrement is off, so this client-made value is the key.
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

        private string _Common_Device_Configuration;
        [Column("Common_Device_Configuration")]
        public string Common_Device_Configuration
        {
            get { return _Common_Device_Configuration; }
            set { _Common_Device_Configuration = value; MarkColumnModified("Common_Device_Configuration"); }
        }
    }
}
