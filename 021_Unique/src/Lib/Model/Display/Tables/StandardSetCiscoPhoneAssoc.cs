/*
 * Maps the StandardSetCiscoPhoneAssoc table, where one row ties a standard set device and a switch
 * to a Cisco device name and three optional Cisco GUIDs. Properties wrap private fields, and every
 * setter records the value and then calls the inherited MarkColumnModified with the matching
 * column name. The constructor gives each new object its own GUID key, since AutoIncrement is off.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardSetCiscoPhoneAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardSetCiscoPhoneAssoc : CairsDBRecord<StandardSetCiscoPhoneAssoc>
    {
        public StandardSetCiscoPhoneAssoc()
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
        /// This required link is non-nullable, so a new object holds Guid.Empty here until it is
        /// assigned.
        /// </summary>
        private System.Guid _StandardSetDeviceGUID;
        [Column("StandardSetDeviceGUID")]
        public System.Guid StandardSetDeviceGUID
        {
            get { return _StandardSetDeviceGUID; }
            set { _StandardSetDeviceGUID = value; MarkColumnModified("StandardSetDeviceGUID"); }
        }

        /// <summary>
        /// The device name is free text, and this class applies no checks to it.
        /// </summary>
        private string _CiscoDeviceName;
        [Column("CiscoDeviceName")]
        public string CiscoDeviceName
        {
            get { return _CiscoDeviceName; }
            set { _CiscoDeviceName = value; MarkColumnModified("CiscoDeviceName"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// The phone, CTI and mobility-profile GUIDs are nullable, so any of them can be left null
        /// when the association has none.
        /// </summary>
        private System.Guid? _CiscoPhoneGuid;
        [Column("CiscoPhoneGuid")]
        public System.Guid? CiscoPhoneGuid
        {
            get { return _CiscoPhoneGuid; }
            set { _CiscoPhoneGuid = value; MarkColumnModified("CiscoPhoneGuid"); }
        }

        private System.Guid? _CiscoCtiGuid;
        [Column("CiscoCtiGuid")]
        public System.Guid? CiscoCtiGuid
        {
            get { return _CiscoCtiGuid; }
            set { _CiscoCtiGuid = value; MarkColumnModified("CiscoCtiGuid"); }
        }

        private System.Guid? _CiscoMobilityProfileGUID;
        [Column("CiscoMobilityProfileGUID")]
        public System.Guid? CiscoMobilityProfileGUID
        {
            get { return _CiscoMobilityProfileGUID; }
            set { _CiscoMobilityProfileGUID = value; MarkColumnModified("CiscoMobilityProfileGUID"); }
        }
    }
}
