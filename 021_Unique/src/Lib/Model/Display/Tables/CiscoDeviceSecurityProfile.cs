/*
 * Maps one CiscoDeviceSecurityProfile row: its own GUID key, the SwitchGUID it belongs to, and the
 * profile name as text. The constructor gives each new instance a fresh key through the setter, so
 * GUID starts out reported as modified, and every later assignment is passed to MarkColumnModified
 * by column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoDeviceSecurityProfile")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDeviceSecurityProfile : CairsDBRecord<CiscoDeviceSecurityProfile>
    {
        public CiscoDeviceSecurityProfile()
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
        /// Non-nullable, so every row carries some switch key; nothing here checks that it refers
        /// to an existing switch.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Device_Security_Profile;
        [Column("Device_Security_Profile")]
        public string Device_Security_Profile
        {
            get { return _Device_Security_Profile; }
            set { _Device_Security_Profile = value; MarkColumnModified("Device_Security_Profile"); }
        }
    }
}
