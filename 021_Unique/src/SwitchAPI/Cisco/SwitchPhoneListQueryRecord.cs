using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// One phone of a Unified CM switch as the sync phone list reports it (CiscoList puts a list of
    /// them under "DTOList"; the client shows it as the table SwitchPhoneListQueryRecord, whose
    /// IP_Address column it drops before display).
    /// </summary>
    [Serializable]
    public class SwitchPhoneListQueryRecord : IDTOBase
    {
        [Column("Device_Name")]
        public string DeviceName { get; set; }

        [Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        [Column("MAC_Address")]
        public string MACAddress { get; set; }

        [Column("IP_Address")]
        public string IPAddress { get; set; }

        [Column("Phone_Model")]
        public string PhoneModel { get; set; }

        [Column("Phone_Template")]
        public string PhoneTemplate { get; set; }

        /// <summary>
        /// The phone's uuid on the switch.
        /// </summary>
        [Column("CUCM_GUID")]
        public Guid CUCMGuid { get; set; }

        /// <summary>
        /// The uuid of the gateway the phone is an endpoint of; null for a phone on no gateway.
        /// </summary>
        public Guid? GatewayId { get; set; }

        /// <summary>
        /// The switch's id of the gateway endpoint (member) the phone is, as text.
        /// </summary>
        public string GatewayEndpointIdString { get; set; }

        /// <summary>
        /// The phone's confidential access level (the switch's enum value) and mode ("None", "Fixed", "Variable").
        /// </summary>
        public string ConfidentialAccessLevel { get; set; }
        public string ConfidentialAccessMode { get; set; }
    }
}
