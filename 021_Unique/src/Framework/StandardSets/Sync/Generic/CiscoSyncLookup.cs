using System;
using System.Collections.Generic;
using System.Data;
using Unique.Framework.StandardSets.Sync.Cisco;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Cisco;

namespace Unique.Sync.Lookup
{
    /// <summary>
    /// Turns the switch's words for a phone's settings into what CAIRS stores for one switch: the
    /// names of switch objects (device pools, templates, ...) into the GUIDs of their CAIRS rows, read
    /// once a dropdown and kept; the switch's on/off words into the enum values; and the phone's
    /// model, gateway member and confidential access level into their CAIRS rows.
    /// </summary>
    public class CiscoSyncLookup
    {
        /// <summary>
        /// The CAIRS table (and its name column) of each dropdown, by section and field.
        /// </summary>
        private static readonly Dictionary<string, string[]> DropdownTables = new Dictionary<string, string[]>
        {
            { "PhoneType.PhoneModel", new[] { "CiscoPhoneModel", "Phone_Model_Name" } },
            { "DeviceInformation.PhoneButtonTemplateGuid", new[] { "CiscoPhoneTemplate", "Phone_Template_Name" } },
            { "DeviceInformation.DevicePoolGuid", new[] { "CiscoDevicePool", "Device_Pool" } },
            { "DeviceInformation.CommonDeviceConfigurationGuid", new[] { "CiscoCommonDeviceConfiguration", "Common_Device_Configuration" } },
            { "DeviceInformation.SoftkeyTemplateGuid", new[] { "CiscoSoftKeyTemplate", "Softkey_Template" } },
            { "DeviceInformation.CommonPhoneProfileGuid", new[] { "CiscoCommonPhoneProfile", "Common_Phone_Profile" } },
            { "DeviceInformation.CallingSearchSpaceGuid", new[] { "CiscoCallingSearchSpace", "Calling_Search_Space" } },
            { "DeviceInformation.MediaResourceGroupListGuid", new[] { "CiscoMediaResourceGroupList", "Media_Resource_Group_List" } },
            { "DeviceInformation.MusicOnHoldAudioSourceGuid", new[] { "CiscoHoldMOHAudioSource", "Hold_MOH_Audio_Source" } },
            { "DeviceInformation.LocationGuid", new[] { "CiscoLocation", "Location" } },
            { "DeviceInformation.AARGroupGuid", new[] { "CiscoAarGroup", "AAR_Group" } },
            { "DeviceInformation.UserLocaleGuid", new[] { "CiscoUserLocale", "User_Locale" } },
            { "DeviceInformation.NetworkLocaleGuid", new[] { "CiscoNetworkLocale", "Network_Locale" } },
            { "DeviceInformation.OwnerUserIdGuid", new[] { "CiscoOwnerUserId", "Owner_User_Id" } },
            { "DeviceInformation.ServicesProvisioningGuid", new[] { "CiscoServicesProvisioning", "Services_Provisioning" } },
            { "DeviceInformation.SingleButtonBargeGuid", new[] { "CiscoSingleButtonBarge", "Single_Button_Barge" } },
            { "DeviceInformation.GeolocationGuid", new[] { "CiscoGeolocation", "GeoLocation" } },
            { "CertificationAuthorityProxyFunctionInformation.CertificationOperationGuid", new[] { "CiscoCertificateOperation", "Certificate_Operation" } },
            { "CertificationAuthorityProxyFunctionInformation.AuthenticationModeGuid", new[] { "CiscoAuthenticationMode", "Authentication_Mode" } },
            { "CertificationAuthorityProxyFunctionInformation.KeySizeGuid", new[] { "CiscoKeySize", "Key_Size" } },
            { "ProtocolSpecificInformation.PacketCaptureModeGuid", new[] { "CiscoPacketCaptureMode", "Packet_Capture_Mode" } },
            { "ProtocolSpecificInformation.BLF_Presence_Group", new[] { "CiscoPresenceGroup", "Presence_Group" } },
            { "ProtocolSpecificInformation.DeviceSecurityProfileGuid", new[] { "CiscoDeviceSecurityProfile", "Device_Security_Profile" } },
            { "ProtocolSpecificInformation.SubscribeCallingSearchSpaceGuid", new[] { "CiscoCallingSearchSpace", "Calling_Search_Space" } },
            { "MLPPInformation.MlppDomainGuid", new[] { "CiscoMlppDomain", "MLPP_Domain" } },
            { "MLPPInformation.MlppIndicationGuid", new[] { "CiscoMlppIndication", "MLPP_Indication" } },
            { "MLPPInformation.MlppPreemptionGuid", new[] { "CiscoMlppPreemption", "MLPP_Preemption" } },
            { "MLPPInformation.ConfidentialAccessLevelGuid", new[] { "CiscoConfidentialAccessLevel", "Confidential_Access_Level" } },
            { "DoNotDisturb.DndOptionGuid", new[] { "CiscoDnDOption", "DND_Option" } },
            { "DoNotDisturb.DndIncomingCallAlertGuid", new[] { "CiscoDnDIncomingCallAlert", "DND_Incoming_Call_Alert" } },
        };

        private readonly SwitchInstance _MySwitch;
        private readonly Dictionary<string, CiscoDropdownLookup> _Sections = new Dictionary<string, CiscoDropdownLookup>();
        private readonly HashSet<string> _LoadedFields = new HashSet<string>();

        public CiscoSyncLookup(SwitchInstance mySwitch)
        {
            _MySwitch = mySwitch;
        }

        /// <summary>
        /// The GUID of the CAIRS row the switch's name stands for in the section's dropdown field;
        /// a value that already is the GUID of one of its rows is that GUID. Null for no value or a
        /// name CAIRS does not hold.
        /// </summary>
        public Guid? LoadFromDropdown(string section, string field, string switchValue)
        {
            if (string.IsNullOrEmpty(switchValue)) return null;
            CiscoDropdownLookup lookup = GetSection(section, field);
            Guid? guid = lookup.GetGuidFromFieldName(field, switchValue);
            Guid asGuid;
            if (guid == null && Guid.TryParse(switchValue, out asGuid) && lookup.GetStringValueFromFieldGuid(field, asGuid) != null)
                guid = asGuid;
            return guid;
        }

        private CiscoDropdownLookup GetSection(string section, string field)
        {
            CiscoDropdownLookup lookup;
            if (!_Sections.TryGetValue(section, out lookup))
            {
                lookup = new CiscoDropdownLookup(section);
                _Sections[section] = lookup;
            }
            string key = section + "." + field;
            string[] table;
            if (_LoadedFields.Add(key) && DropdownTables.TryGetValue(key, out table))
            {
                var nameToGuid = new Dictionary<string, Guid>();
                var guidToName = new Dictionary<Guid, string>();
                var daoManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(null);
                var cb = daoManager.CreateCommandBuilder();
                cb.AddRawSQLText("SELECT GUID, [" + table[1] + "] FROM [" + table[0] + "] WHERE ");
                cb.AddSQLExpression("SwitchGUID", "=", _MySwitch.Guid, DbType.Guid);
                using (var cmd = cb.BuildDbCommand(true))
                using (var reader = daoManager.ExecutionManager.ExecuteReader(cmd))
                {
                    while (reader.Read())
                    {
                        if (reader.IsDBNull(1)) continue;
                        Guid guid = reader.GetGuid(0);
                        string name = reader.GetValue(1).ToString();
                        if (!nameToGuid.ContainsKey(name)) nameToGuid[name] = guid;
                        guidToName[guid] = name;
                    }
                }
                lookup.AddDropdownLookup(field, nameToGuid, guidToName);
            }
            return lookup;
        }

        /// <summary>
        /// The enum value the switch's word stands for ("On", "Use System Default", ...; spaces and
        /// case aside); the enum's first value for a word it does not hold.
        /// </summary>
        public T LoadFromEnum<T>(string switchValue) where T : struct
        {
            T value;
            if (switchValue != null && Enum.TryParse(switchValue.Replace(" ", ""), true, out value))
                return value;
            return default(T);
        }

        /// <summary>
        /// The CAIRS gateway member (of one of this switch's gateways) whose switch id is the one given.
        /// </summary>
        public CiscoGatewayMember GetCairsGatewayMemberFromCucmGatewayMemberGuid(string cucmMemberId)
        {
            if (string.IsNullOrEmpty(cucmMemberId)) return null;
            return CairsSqlServerDB.Record<CiscoGatewayMember>.FirstOrDefault(
                "WHERE CucmMemberId = @0 AND CiscoGatewayGuid IN (SELECT GUID FROM CiscoGateway WHERE SwitchGUID = @1)", cucmMemberId, _MySwitch.Guid);
        }

        /// <summary>
        /// The set type of this switch named as the phone model.
        /// </summary>
        public Guid? GetSetTypeGuidFromPhoneModelName(string phoneModelName)
        {
            if (string.IsNullOrEmpty(phoneModelName)) return null;
            return CairsSqlServerDB.Record<SetTypeBySwitchGUID>.FirstOrDefault("WHERE SwitchGUID = @0 AND Set_Type_Name = @1", _MySwitch.Guid, phoneModelName)?.GUID;
        }

        /// <summary>
        /// The GUID (as text) of this switch's confidential access level of the switch's enum value.
        /// </summary>
        public string GetConfidentialAccessLevelGuidFromSwitchEnumValue(string switchEnumValue)
        {
            short enumValue;
            if (!short.TryParse(switchEnumValue, out enumValue)) return null;
            return CairsSqlServerDB.Record<CiscoConfidentialAccessLevel>.FirstOrDefault("WHERE SwitchGUID = @0 AND CAL_Enum = @1", _MySwitch.Guid, enumValue)?.GUID.ToString();
        }
    }
}
