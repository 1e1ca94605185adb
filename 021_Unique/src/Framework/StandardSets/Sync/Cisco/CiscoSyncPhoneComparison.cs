/*
 * Compares a Cisco phone record held in CAIRS with the matching record read from the switch, one
 * settings group per class, and records which fields agree. Each class is built from the same
 * record package and lookup cache, and its LoadComparisonDictionary override fills the inherited
 * MatchDictionary with one boolean result per field, keyed by field name. Switch values are used
 * as read, passed through the lookup cache's dropdown or enum translation, or cast to a nullable
 * type before being handed to ValuesMatch with the CAIRS value. The vendor configuration
 * comparison also sorts features into new, out-of-sync and unused lists, which only hold their
 * final contents after LoadComparisonDictionary has run.
 */
using System.Collections.Generic;
using System.Linq;
using Unique.Lib.Model.Definition;
using Unique.Lib.Model.Display;
using Unique.Sync.GenericClasses;
using Unique.Sync.GenericDTOs;
using Unique.Sync.Lookup;
using Unique.Sync.Record;
using Unique.Sync.SetTypeDefinitions.Cisco;
using DoNotDisturbRecord = Unique.SwitchAPI.Cisco.DataTransfer.DoNotDisturb;
using Translate = Unique.DTO.Table.CiscoPhone.Translate;
using DeviceClass = Unique.DTO.Table.CiscoPhone.DeviceClass;
using StaticDropdowns = Unique.DTO.Table.CiscoPhone.StaticDropdowns;


namespace Unique.Framework.StandardSets.Sync.Cisco
{
    /// <summary>
    /// Checks the top-level phone fields on the CAIRS CiscoPhone record against the switch's device
    /// name, device information, raw phone record and gateway lookup.
    /// </summary>
    public class CiscoPhoneExistingComparison : SyncComparisonBase
    {
        public CiscoPhoneExistingComparison(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup) : base(recordPackage, lookup)
        {
        }
        /// <summary>
        /// Writes one MatchDictionary entry for each compared phone field, keyed by the CAIRS
        /// property name through nameof, so each key is fixed at compile time and follows a
        /// property rename.
        /// </summary>
        internal override void LoadComparisonDictionary()
        {
            // Device information is read once here because the description and device pool
            // comparisons below both use it.
            var switchDeviceInformation = RecordPackage.SwitchRecord.Device.DeviceInformation;
            var cairsRecord = RecordPackage.CairsRecord;
            var switchRecord = RecordPackage.SwitchRecord;

            // Both sides are turned into the same DeviceClass enum before comparing, so they are
            // compared by enum member rather than by raw text. A CAIRS record with no Device_Class
            // is treated as DeviceClass.NOTHING, so it matches only if the switch value also
            // translates to NOTHING.
            var cairsDeviceClass = cairsRecord.CiscoPhone.Device_Class != null ? Translate.GetDeviceClass(cairsRecord.CiscoPhone.Device_Class.Value.ToString()) : DeviceClass.NOTHING;
            var switchDeviceClass = Translate.GetDeviceClass(switchRecord.DeviceClass);

            this.MatchDictionary[nameof(cairsRecord.CiscoPhone.Description)] = ValuesMatch(
                cairsRecord.CiscoPhone.Description,
                switchDeviceInformation.Description.Value
                );
            this.MatchDictionary[nameof(cairsRecord.CiscoPhone.Device_Pool)] = ValuesMatch(
                cairsRecord.CiscoPhone.Device_Pool,
                switchDeviceInformation.DevicePool.Value
                );
            this.MatchDictionary[nameof(cairsRecord.CiscoPhone.Device_Name)] = ValuesMatch(
                cairsRecord.CiscoPhone.Device_Name,
                switchRecord.DeviceName
                );
            // Both device classes are compared as enum member names, for example NOTHING against
            // NOTHING when neither side has a class.
            this.MatchDictionary[nameof(cairsRecord.CiscoPhone.Device_Class)] = ValuesMatch(
                cairsDeviceClass.ToString(),
                switchDeviceClass.ToString()
                );
            this.MatchDictionary[nameof(cairsRecord.CiscoPhone.CUCMGUID)] = ValuesMatch(
                cairsRecord.CiscoPhone.CUCMGUID,
                switchRecord.CucmGuid
                );
            // The null-conditional read means a switch record with no raw phone record passes null
            // as the protocol instead of throwing.
            this.MatchDictionary[nameof(cairsRecord.CiscoPhone.Protocol)] = ValuesMatch(
                cairsRecord.CiscoPhone.Protocol,
                switchRecord.RawRPhoneRecord?.protocol
                );
            // The switch stores the phone model as a display value, while CAIRS stores
            // PhoneModelGUID, so the switch value goes through the PhoneType/PhoneModel dropdown
            // lookup before it is compared.
            this.MatchDictionary[nameof(cairsRecord.CiscoPhone.PhoneModelGUID)] = ValuesMatch(
                cairsRecord.CiscoPhone.PhoneModelGUID,
                this.LookupCache.LoadFromDropdown(
                    "PhoneType",
                    "PhoneModel",
                    switchRecord.Device.PhoneType.Model.Value)
                );
            // The phone button template is looked up in the DeviceInformation list named
            // PhoneButtonTemplateGuid, so the comparison is against the translated switch value,
            // not the template's display text.
            this.MatchDictionary[nameof(cairsRecord.CiscoPhone.PhoneTemplateGUID)] = ValuesMatch(
                cairsRecord.CiscoPhone.PhoneTemplateGUID,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "PhoneButtonTemplateGuid",
                    switchRecord.Device.DeviceInformation.PhoneButtonTemplate.Value)
                );

            // The switch exposes the gateway endpoint as a CUCM identifier string, which the
            // lookup cache maps to the CAIRS gateway member. If the raw query record is missing,
            // null is passed to the lookup.
            CiscoGatewayMember switchGatewayMember = this.LookupCache.GetCairsGatewayMemberFromCucmGatewayMemberGuid(switchRecord.RawSwitchQueryRecord?.GatewayEndpointIdString);

            // When no gateway member is found, switchGatewayMember is null and null is compared
            // with the CAIRS GatewayMemberGuid.
            this.MatchDictionary[nameof(cairsRecord.CiscoPhone.GatewayMemberGuid)] = ValuesMatch(
                cairsRecord.CiscoPhone.GatewayMemberGuid,
                switchGatewayMember?.GUID
                );
        }
    }

    /// <summary>
    /// Checks the standard set device record: the set type worked out from the switch's phone
    /// model, and the set device identifier against the switch device name.
    /// </summary>
    public class CiscoStandardSetExistingComparison : SyncComparisonBase
    {
        public CiscoStandardSetExistingComparison(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup) : base(recordPackage, lookup)
        {
        }
        internal override void LoadComparisonDictionary()
        {
            var cairsRecord = RecordPackage.CairsRecord;
            var switchRecord = RecordPackage.SwitchRecord;

            // The switch has no set type of its own, so the phone model name is mapped to a set
            // type GUID through the lookup cache before comparing.
            var switchSetTypeGuid = this.LookupCache.GetSetTypeGuidFromPhoneModelName(switchRecord.Device.PhoneType.Model.Value);

            this.MatchDictionary[nameof(cairsRecord.StandardSetDevice.SetTypeGUID)] = ValuesMatch(
                cairsRecord.StandardSetDevice.SetTypeGUID,
                switchSetTypeGuid
            );

            // The set device identifier on the CAIRS side is compared directly with the switch
            // device name, with no lookup in between.
            this.MatchDictionary[nameof(cairsRecord.StandardSetDevice.Set_Device_Identifier)] = ValuesMatch(
                cairsRecord.StandardSetDevice.Set_Device_Identifier,
                switchRecord.DeviceName
            );
        }
    }
    /// <summary>
    /// Checks only that the CAIRS Cisco association still names the same device as the switch
    /// record.
    /// </summary>
    public class CiscoStandardSetAssociationExistingComparison : SyncComparisonBase
    {
        public CiscoStandardSetAssociationExistingComparison(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup) : base(recordPackage, lookup)
        {
        }
        internal override void LoadComparisonDictionary()
        {
            var cairsRecord = RecordPackage.CairsRecord;
            var switchRecord = RecordPackage.SwitchRecord;

            this.MatchDictionary[nameof(cairsRecord.StandardSetCiscoAssociation.CiscoDeviceName)] = ValuesMatch(
                cairsRecord.StandardSetCiscoAssociation.CiscoDeviceName,
                switchRecord.DeviceName
            );
        }
    }
    /// <summary>
    /// Checks the device information settings group, which is the largest group, against the switch
    /// DeviceInformation block.
    /// </summary>
    public class CiscoDeviceInformationGroupExistingComparison : SyncComparisonBase
    {
        public CiscoDeviceInformationGroupExistingComparison(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup) : base(recordPackage, lookup)
        {
        }
        /// <summary>
        /// Every entry follows one of three patterns. Dropdown-backed settings are translated with
        /// LoadFromDropdown using the DeviceInformation list and the setting's own column name.
        /// On/off style settings go through LoadFromEnum and are then converted to byte?. Plain
        /// flags are cast to bool? so both sides have the same nullable type.
        /// </summary>
        internal override void LoadComparisonDictionary()
        {
            CiscoDeviceInformationGroup cairsRecord = RecordPackage.CairsRecord.Details.DeviceInformationGroup;
            Unique.SwitchAPI.Cisco.DataTransfer.DeviceInformation switchRecord = RecordPackage.SwitchRecord.Device.DeviceInformation;

            // The device name comes from the switch record itself rather than from its
            // DeviceInformation block, which is held in switchRecord.
            this.MatchDictionary[nameof(cairsRecord.Device_Name)] = ValuesMatch(
                cairsRecord.Device_Name,
                RecordPackage.SwitchRecord.DeviceName    
            );
            this.MatchDictionary[nameof(cairsRecord.Description)] = ValuesMatch(
                cairsRecord.Description,
                switchRecord.Description.Value
            );
            this.MatchDictionary[nameof(cairsRecord.DevicePoolGuid)] = ValuesMatch(
                cairsRecord.DevicePoolGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "DevicePoolGuid",
                    switchRecord.DevicePool.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.CommonDeviceConfigurationGuid)] = ValuesMatch(
                cairsRecord.CommonDeviceConfigurationGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "CommonDeviceConfigurationGuid",
                    switchRecord.CommonDeviceConfiguration.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.SoftkeyTemplateGuid)] = ValuesMatch(
                cairsRecord.SoftkeyTemplateGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "SoftkeyTemplateGuid",
                    switchRecord.SoftkeyTemplate.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.CommonPhoneProfileGuid)] = ValuesMatch(
                cairsRecord.CommonPhoneProfileGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "CommonPhoneProfileGuid",
                    switchRecord.CommonPhoneProfile.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.CallingSearchSpaceGuid)] = ValuesMatch(
                cairsRecord.CallingSearchSpaceGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "CallingSearchSpaceGuid",
                    switchRecord.CallingSearchSpace.Value)
            );
            // AAR calling search space uses the same CallingSearchSpaceGuid dropdown as the
            // regular one. The key gets an "(AAR)" suffix, giving "CallingSearchSpaceGuid(AAR)",
            // so it does not overwrite the entry written just above.
            this.MatchDictionary[nameof(cairsRecord.CallingSearchSpaceGuid) + "(AAR)"] = ValuesMatch(
                cairsRecord.AARCallingSearchSpaceGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "CallingSearchSpaceGuid",
                    switchRecord.AARCallingSearchSpace.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.MediaResourceGroupListGuid)] = ValuesMatch(
                cairsRecord.MediaResourceGroupListGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "MediaResourceGroupListGuid",
                    switchRecord.mediaResourceNameList.Value)
            );
            // User and network hold audio sources share the MusicOnHoldAudioSourceGuid dropdown,
            // so literal keys with "(User)" and "(Network)" suffixes keep the two results apart.
            this.MatchDictionary["MusicOnHoldAudioSourceGuid(User)"] = ValuesMatch(
                cairsRecord.UserHoldMohAudioSourceGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "MusicOnHoldAudioSourceGuid",
                    switchRecord.UserHoldMOHAudioSource.Value)
            );
            this.MatchDictionary["MusicOnHoldAudioSourceGuid(Network)"] = ValuesMatch(
                cairsRecord.NetworkHoldMohAudioSourceGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "MusicOnHoldAudioSourceGuid",
                    switchRecord.NetworkHoldMOHAudioSource.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.LocationGuid)] = ValuesMatch(
                cairsRecord.LocationGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "LocationGuid",
                    switchRecord.Location.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.AARGroupGuid)] = ValuesMatch(
                cairsRecord.AARGroupGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "AARGroupGuid",
                    switchRecord.AARGroup.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.UserLocaleGuid)] = ValuesMatch(
                cairsRecord.UserLocaleGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "UserLocaleGuid",
                    switchRecord.UserLocale.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.NetworkLocaleGuid)] = ValuesMatch(
                cairsRecord.NetworkLocaleGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "NetworkLocaleGuid",
                    switchRecord.NetworkLocale.Value)
            );
            // LoadFromEnum translates the switch text into a StaticDropdowns enum member. The
            // double cast turns that member into its numeric byte and then into byte? so it
            // compares against the nullable byte stored in CAIRS.
            this.MatchDictionary[nameof(cairsRecord.Built_In_Bridge)] = ValuesMatch(
                cairsRecord.Built_In_Bridge,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefaultNone>(switchRecord.BuiltInBridge.Value)
            );
            // Privacy uses the OnOffDefault enum, while Built_In_Bridge above uses
            // OnOffDefaultNone. The enum type chosen decides which numeric value a given switch
            // text maps to.
            this.MatchDictionary[nameof(cairsRecord.Privacy)] = ValuesMatch(
                cairsRecord.Privacy,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.Privacy.Value)
            );
            // Device mobility mode uses its own OnOffDefaultNotSelected enum, converted to byte?
            // in the same way as the other enum settings.
            this.MatchDictionary[nameof(cairsRecord.Device_Mobility_Mode)] = ValuesMatch(
                cairsRecord.Device_Mobility_Mode,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefaultNotSelected>(switchRecord.DeviceMobilityMode.Value)
            );
            // The owner user is translated through the OwnerUserIdGuid list. The protocol-specific
            // digest user comparison reuses this same list.
            this.MatchDictionary[nameof(cairsRecord.OwnerUserIdGuid)] = ValuesMatch(
                cairsRecord.OwnerUserIdGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "OwnerUserIdGuid",
                    switchRecord.OwnerUserID.Value)
            );
            // Phone personalization maps through EnabledDisabledDefaultNone, not an on/off enum,
            // before the byte? conversion.
            this.MatchDictionary[nameof(cairsRecord.Phone_Personalization)] = ValuesMatch(
                cairsRecord.Phone_Personalization,
                (byte?)(byte)this.LookupCache.LoadFromEnum< StaticDropdowns.EnabledDisabledDefaultNone>(switchRecord.PhonePersonalization.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.ServicesProvisioningGuid)] = ValuesMatch(
                cairsRecord.ServicesProvisioningGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "ServicesProvisioningGuid",
                    switchRecord.ServicesProvisioning.Value)
            );
            // The phone load name is compared as stored on the switch, with no lookup.
            this.MatchDictionary[nameof(cairsRecord.Phone_Load_Name)] = ValuesMatch(
                cairsRecord.Phone_Load_Name,
                switchRecord.PhoneLoadName
            );
            this.MatchDictionary[nameof(cairsRecord.SingleButtonBargeGuid)] = ValuesMatch(
                cairsRecord.SingleButtonBargeGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "SingleButtonBargeGuid",
                    switchRecord.SingleButtonBarge.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.Join_Across_Lines)] = ValuesMatch(
                cairsRecord.Join_Across_Lines,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.JoinAcrossLines.Value)
            );
            // This key is a literal, so it reads "Use_Trusted_Relay_Point" even though the CAIRS
            // property it compares is User_Trusted_Relay_Point.
            this.MatchDictionary["Use_Trusted_Relay_Point"] = ValuesMatch(
                cairsRecord.User_Trusted_Relay_Point,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.UseTrustedRelayPoint.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.BLF_Audible_Alert_Setting_Phone_Idle)] = ValuesMatch(
                cairsRecord.BLF_Audible_Alert_Setting_Phone_Idle,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.BLFAudibleAlertIdleSetting.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.BLF_Audible_Alert_Setting_Phone_Busy)] = ValuesMatch(
                cairsRecord.BLF_Audible_Alert_Setting_Phone_Busy,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.BLFAudibleAlertBusySetting.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.Always_Use_Prime_Line)] = ValuesMatch(
                cairsRecord.Always_Use_Prime_Line,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.AlwaysUsePrimeLine.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.Always_Use_Prime_Line_for_Voice_Message)] = ValuesMatch(
                cairsRecord.Always_Use_Prime_Line_for_Voice_Message,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.AlwaysUsePrimeLinesForVoiceMessages.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.GeolocationGuid)] = ValuesMatch(
                cairsRecord.GeolocationGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "GeolocationGuid",
                    switchRecord.Geolocation.Value)
            );
            // The explicit bool? cast gives ValuesMatch a nullable bool on both sides, matching
            // the CAIRS field type. The four flags below use the same cast.
            this.MatchDictionary[nameof(cairsRecord.Allow_Control_of_Device_from_CTI)] = ValuesMatch(
                cairsRecord.Allow_Control_of_Device_from_CTI,
                (bool?)switchRecord.AllowControlOfDeviceFromCTI.Value
            );
            this.MatchDictionary[nameof(cairsRecord.Logged_Into_Hunt_Group)] = ValuesMatch(
                cairsRecord.Logged_Into_Hunt_Group,
                (bool?)switchRecord.LoggedIntoHuntGroup.Value
            );
            this.MatchDictionary[nameof(cairsRecord.Remote_Device)] = ValuesMatch(
                cairsRecord.Remote_Device,
                (bool?)switchRecord.RemoteDevice.Value
            );
            this.MatchDictionary[nameof(cairsRecord.Protected_Device)] = ValuesMatch(
                cairsRecord.Protected_Device,
                (bool?)switchRecord.ProtectedDevice.Value
            );
            this.MatchDictionary[nameof(cairsRecord.Require_Off_Premise_Location)] = ValuesMatch(
                cairsRecord.Require_Off_Premise_Location,
                (bool?)switchRecord.RequireOffPremiseLocation.Value
            );
        }
    }

    /// <summary>
    /// Checks the device profile settings group. It reuses many of the device information
    /// comparisons, plus the do-not-disturb values taken from the switch's DoNotDisturb block.
    /// </summary>
    public class CiscoDeviceProfileInformationGroupExistingComparison : SyncComparisonBase
    {
        public CiscoDeviceProfileInformationGroupExistingComparison(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup) : base(recordPackage, lookup)
        {
        }
        internal override void LoadComparisonDictionary()
        {
            // CAIRS values come from the device profile group, but the switch values still come
            // from the device's DeviceInformation and DoNotDisturb blocks.
            CiscoDeviceProfileInformationGroup cairsRecord = RecordPackage.CairsRecord.Details.DeviceProfileInformationGroup;
            Unique.SwitchAPI.Cisco.DataTransfer.DeviceInformation switchRecord = RecordPackage.SwitchRecord.Device.DeviceInformation;
            DoNotDisturbRecord doNotDisturbRecord = RecordPackage.SwitchRecord.Device.DoNotDisturb;

            // The key is the literal "Device_Name" while the compared CAIRS value is
            // Device_Profile_Name, so this result appears under the same key name the device
            // information group uses.
            this.MatchDictionary["Device_Name"] = ValuesMatch(
                cairsRecord.Device_Profile_Name,
                RecordPackage.SwitchRecord.DeviceName
            );
            this.MatchDictionary[nameof(cairsRecord.Description)] = ValuesMatch(
                cairsRecord.Description,
                switchRecord.Description.Value
            );
            this.MatchDictionary[nameof(cairsRecord.SoftkeyTemplateGuid)] = ValuesMatch(
                cairsRecord.SoftkeyTemplateGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "SoftkeyTemplateGuid",
                    switchRecord.SoftkeyTemplate.Value)
            );
            this.MatchDictionary["MusicOnHoldAudioSourceGuid(User)"] = ValuesMatch(
                cairsRecord.UserHoldMohAudioSourceGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "MusicOnHoldAudioSourceGuid",
                    switchRecord.UserHoldMOHAudioSource.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.UserLocaleGuid)] = ValuesMatch(
                cairsRecord.UserLocaleGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "UserLocaleGuid",
                    switchRecord.UserLocale.Value)
            );
            // Privacy and the three line options below follow the OnOffDefault enum pattern used
            // by the device information group, ending as byte? for comparison.
            this.MatchDictionary[nameof(cairsRecord.Privacy)] = ValuesMatch(
                cairsRecord.Privacy,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.Privacy.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.SingleButtonBargeGuid)] = ValuesMatch(
                cairsRecord.SingleButtonBargeGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "SingleButtonBargeGuid",
                    switchRecord.SingleButtonBarge.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.Join_Across_Lines)] = ValuesMatch(
                cairsRecord.Join_Across_Lines,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.JoinAcrossLines.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.Always_Use_Prime_Line)] = ValuesMatch(
                cairsRecord.Always_Use_Prime_Line,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.AlwaysUsePrimeLine.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.Always_Use_Prime_Line_for_Voice_Message)] = ValuesMatch(
                cairsRecord.Always_Use_Prime_Line_for_Voice_Message,
                (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.OnOffDefault>(switchRecord.AlwaysUsePrimeLinesForVoiceMessages.Value)
            );
            // Do-not-disturb fields are read from doNotDisturbRecord, not switchRecord, and are
            // compared the same way as in the do-not-disturb group comparison.
            this.MatchDictionary[nameof(cairsRecord.Do_Not_Disturb)] = ValuesMatch(
                cairsRecord.Do_Not_Disturb,
                (bool?)doNotDisturbRecord.DoNotDisturbEnabled.Value
            );
            // DND option and incoming call alert values are translated through the DoNotDisturb
            // dropdown lists before comparing with the CAIRS GUIDs.
            this.MatchDictionary[nameof(cairsRecord.DndOptionGuid)] = ValuesMatch(
                cairsRecord.DndOptionGuid,
                this.LookupCache.LoadFromDropdown(
                    "DoNotDisturb",
                    "DndOptionGuid",
                    doNotDisturbRecord.DNDOption.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.DndIncomingCallAlertGuid)] = ValuesMatch(
                cairsRecord.DndIncomingCallAlertGuid,
                this.LookupCache.LoadFromDropdown(
                    "DoNotDisturb",
                    "DndIncomingCallAlertGuid",
                    doNotDisturbRecord.DNDIncomingCallAlert.Value)
            );
        }
    }

    /// <summary>
    /// Checks the certificate authority proxy function settings group against the switch's matching
    /// block. Dropdown fields use the CertificationAuthorityProxyFunctionInformation lists, and
    /// text or status fields are compared as read.
    /// </summary>
    public class CiscoCertificationAuthorityProxyFunctionInformationGroupExistingComparison : SyncComparisonBase
    {
        public CiscoCertificationAuthorityProxyFunctionInformationGroupExistingComparison(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup) : base(recordPackage, lookup)
        {
        }
        internal override void LoadComparisonDictionary()
        {
            CiscoCertificationAuthorityProxyFunctionInformationGroup cairsRecord = RecordPackage.CairsRecord.Details.CertificationAuthorityProxyFunctionInformationGroup;
            Unique.SwitchAPI.Cisco.DataTransfer.CertificationAuthorityProxyFunctionInformation switchRecord = RecordPackage.SwitchRecord.Device.CertificationAuthorityProxyFunctionInformation;

            // The CAIRS column is CertificationOperationGuid, while the switch field is
            // CertificateOperation. The dropdown lookup connects the two.
            this.MatchDictionary[nameof(cairsRecord.CertificationOperationGuid)] = ValuesMatch(
                cairsRecord.CertificationOperationGuid,
                this.LookupCache.LoadFromDropdown(
                    "CertificationAuthorityProxyFunctionInformation",
                    "CertificationOperationGuid",
                    switchRecord.CertificateOperation.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.AuthenticationModeGuid)] = ValuesMatch(
                cairsRecord.AuthenticationModeGuid,
                this.LookupCache.LoadFromDropdown(
                    "CertificationAuthorityProxyFunctionInformation",
                    "AuthenticationModeGuid",
                    switchRecord.AuthenticationMode.Value)
            );
            // The authentication string is compared as read from the switch, with no lookup.
            this.MatchDictionary[nameof(cairsRecord.Authentication_String)] = ValuesMatch(
                cairsRecord.Authentication_String,
                switchRecord.AuthenticationString
            );
            // The literal key "KeySizeGuid" matches the dropdown column name rather than the CAIRS
            // property RSAKeySizeGuid.
            this.MatchDictionary["KeySizeGuid"] = ValuesMatch(
                cairsRecord.RSAKeySizeGuid,
                this.LookupCache.LoadFromDropdown(
                    "CertificationAuthorityProxyFunctionInformation",
                    "KeySizeGuid",
                    switchRecord.KeySize.Value)
            );
            // The completion time and operation status are compared as read. Status takes its
            // Value, while OperationCompletesBy is passed as is.
            this.MatchDictionary[nameof(cairsRecord.Operation_Completes_By)] = ValuesMatch(
                cairsRecord.Operation_Completes_By,
                switchRecord.OperationCompletesBy
            );
            this.MatchDictionary[nameof(cairsRecord.Certificate_Operation_Status)] = ValuesMatch(
                cairsRecord.Certificate_Operation_Status,
                switchRecord.CertificateOperationStatus.Value
            );
        }
    }

    /// <summary>
    /// Checks the protocol-specific settings group. This mixes dropdown-translated GUIDs, nullable
    /// flag casts and values compared as read.
    /// </summary>
    public class CiscoProtocolSpecificInformationGroupExistingComparison : SyncComparisonBase
    {
        public CiscoProtocolSpecificInformationGroupExistingComparison(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup) : base(recordPackage, lookup)
        {
        }
        internal override void LoadComparisonDictionary()
        {
            CiscoProtocolSpecificInformationGroup cairsRecord = RecordPackage.CairsRecord.Details.ProtocolSpecificInformationGroup;
            Unique.SwitchAPI.Cisco.DataTransfer.ProtocolSpecificInformation switchRecord = RecordPackage.SwitchRecord.Device.ProtocolSpecificInformation;

            this.MatchDictionary[nameof(cairsRecord.PacketCaptureModeGuid)] = ValuesMatch(
                cairsRecord.PacketCaptureModeGuid,
                this.LookupCache.LoadFromDropdown(
                    "ProtocolSpecificInformation",
                    "PacketCaptureModeGuid",
                    switchRecord.PacketCaptureMode.Value)
            );
            // The capture duration is passed straight through, with no lookup or cast.
            this.MatchDictionary[nameof(cairsRecord.Packet_Capture_Duration)] = ValuesMatch(
                cairsRecord.Packet_Capture_Duration,
                switchRecord.PacketCaptureDuration
            );
            // Presence group uses the literal "BLF_Presence_Group" as both its result key and its
            // dropdown column, while the CAIRS value is PresenceGroupGuid.
            this.MatchDictionary["BLF_Presence_Group"] = ValuesMatch(
                cairsRecord.PresenceGroupGuid,
                this.LookupCache.LoadFromDropdown(
                    "ProtocolSpecificInformation",
                    "BLF_Presence_Group",
                    switchRecord.PresenceGroup.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.DeviceSecurityProfileGuid)] = ValuesMatch(
                cairsRecord.DeviceSecurityProfileGuid,
                this.LookupCache.LoadFromDropdown(
                    "ProtocolSpecificInformation",
                    "DeviceSecurityProfileGuid",
                    switchRecord.DeviceSecurityProfile.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.SubscribeCallingSearchSpaceGuid)] = ValuesMatch(
                cairsRecord.SubscribeCallingSearchSpaceGuid,
                this.LookupCache.LoadFromDropdown(
                    "ProtocolSpecificInformation",
                    "SubscribeCallingSearchSpaceGuid",
                    switchRecord.SubscribeCallingSearchSpace.Value)
            );
            // The three flags here use the same bool? cast as the device information flags.
            this.MatchDictionary[nameof(cairsRecord.Unattended_Port)] = ValuesMatch(
                cairsRecord.Unattended_Port,
                (bool?)switchRecord.UnattendedPort.Value
            );
            this.MatchDictionary[nameof(cairsRecord.Require_Dtmf_Reception)] = ValuesMatch(
                cairsRecord.Require_Dtmf_Reception,
                (bool?)switchRecord.RequireDTMFReception.Value
            );
            // The key is written as "Rfc2833_Disabled", not the property name RFC2833_Disabled.
            this.MatchDictionary["Rfc2833_Disabled"] = ValuesMatch(
                cairsRecord.RFC2833_Disabled,
                (bool?)switchRecord.RFC2833Disabled.Value
            );
            // The MTP codec and SIP profile are compared as read from the switch, with no
            // translation.
            this.MatchDictionary[nameof(cairsRecord.Mtp_Preferred_Originating_Codec)] = ValuesMatch(
                cairsRecord.Mtp_Preferred_Originating_Codec,
                switchRecord.MTPPreferredOriginatingCodec
            );
            this.MatchDictionary[nameof(cairsRecord.Sip_Profile)] = ValuesMatch(
                cairsRecord.Sip_Profile,
                switchRecord.SipProfile
            );
            // The digest user is translated through the DeviceInformation OwnerUserIdGuid list,
            // the same user list the owner comparison uses. The result is stored under
            // "Digest_User" and compared with CiscoUserGuid.
            this.MatchDictionary["Digest_User"] = ValuesMatch(
                cairsRecord.CiscoUserGuid,
                this.LookupCache.LoadFromDropdown(
                    "DeviceInformation",
                    "OwnerUserIdGuid",
                    switchRecord.DigestUser.Value)
            );
        }
    }

    /// <summary>
    /// Checks MLPP and confidential access settings. The confidential access values come from the
    /// raw switch query record rather than the MLPPInformation block.
    /// </summary>
    public class CiscoMlppAndConfidentialAccessLevelInformationGroupExistingComparison : SyncComparisonBase
    {
        public CiscoMlppAndConfidentialAccessLevelInformationGroupExistingComparison(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup) : base(recordPackage, lookup)
        {
        }
        internal override void LoadComparisonDictionary()
        {
            CiscoMlppAndConfidentialAccessLevelInformationGroup cairsRecord = RecordPackage.CairsRecord.Details.MlppAndConfidentialAccessLevelInformationGroup;
            Unique.SwitchAPI.Cisco.DataTransfer.MLPPInformation switchRecord = RecordPackage.SwitchRecord.Device.MLPPInformation;

            // MLPP domain, indication and preemption are each translated through their
            // MLPPInformation dropdown before comparing.
            this.MatchDictionary[nameof(cairsRecord.MlppDomainGuid)] = ValuesMatch(
                cairsRecord.MlppDomainGuid,
                this.LookupCache.LoadFromDropdown(
                    "MLPPInformation",
                    "MlppDomainGuid",
                    switchRecord.MLPPDomain.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.MlppIndicationGuid)] = ValuesMatch(
                cairsRecord.MlppIndicationGuid,
                this.LookupCache.LoadFromDropdown(
                    "MLPPInformation",
                    "MlppIndicationGuid",
                    switchRecord.MLPPIndication.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.MlppPreemptionGuid)] = ValuesMatch(
                cairsRecord.MlppPreemptionGuid,
                this.LookupCache.LoadFromDropdown(
                    "MLPPInformation",
                    "MlppPreemptionGuid",
                    switchRecord.MLPPPreemption.Value)
            );
            // The confidential access comparisons need the raw query record. When it is null,
            // neither key is written, so those fields are missing from MatchDictionary rather than
            // set to false.
            if (RecordPackage.SwitchRecord.RawSwitchQueryRecord != null)
            {
                // The confidential access level is translated in two steps. The switch enum value
                // is first mapped to a GUID by the lookup cache, and that result is then passed
                // through the ConfidentialAccessLevelGuid dropdown.
                string switchConfidentialAccessLevelGuid = LookupCache.GetConfidentialAccessLevelGuidFromSwitchEnumValue(RecordPackage.SwitchRecord.RawSwitchQueryRecord.ConfidentialAccessLevel);
                this.MatchDictionary[nameof(cairsRecord.ConfidentialAccessLevelGuid)] = ValuesMatch(
                    cairsRecord.ConfidentialAccessLevelGuid,
                    this.LookupCache.LoadFromDropdown(
                        "MLPPInformation",
                        "ConfidentialAccessLevelGuid",
                        switchConfidentialAccessLevelGuid)
                );
                // The access mode is read from the raw query record, mapped to the
                // NoneFixedVariable enum, and converted to byte? to compare with the CAIRS value.
                this.MatchDictionary[nameof(cairsRecord.Confidential_Access_Mode)] = ValuesMatch(
                    cairsRecord.Confidential_Access_Mode,
                    (byte?)(byte)this.LookupCache.LoadFromEnum<StaticDropdowns.NoneFixedVariable>(RecordPackage.SwitchRecord.RawSwitchQueryRecord.ConfidentialAccessMode)
                );
            }
            
        }
    }

    /// <summary>
    /// Checks the do-not-disturb group: the enabled flag as bool?, and the option and incoming call
    /// alert as dropdown-translated GUIDs.
    /// </summary>
    public class CiscoDoNotDisturbGroupExistingComparison : SyncComparisonBase
    {
        public CiscoDoNotDisturbGroupExistingComparison(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup) : base(recordPackage, lookup)
        {

        }
        internal override void LoadComparisonDictionary()
        {
            CiscoDoNotDisturbGroup cairsRecord = RecordPackage.CairsRecord.Details.DoNotDisturbGroup;
            DoNotDisturbRecord switchRecord = RecordPackage.SwitchRecord.Device.DoNotDisturb;

            this.MatchDictionary[nameof(cairsRecord.Do_Not_Disturb)] = ValuesMatch(
                cairsRecord.Do_Not_Disturb,
                (bool?)switchRecord.DoNotDisturbEnabled.Value
            );
            this.MatchDictionary[nameof(cairsRecord.DndOptionGuid)] = ValuesMatch(
                cairsRecord.DndOptionGuid,
                this.LookupCache.LoadFromDropdown(
                    "DoNotDisturb",
                    "DndOptionGuid",
                    switchRecord.DNDOption.Value)
            );
            this.MatchDictionary[nameof(cairsRecord.DndIncomingCallAlertGuid)] = ValuesMatch(
                cairsRecord.DndIncomingCallAlertGuid,
                this.LookupCache.LoadFromDropdown(
                    "DoNotDisturb",
                    "DndIncomingCallAlertGuid",
                    switchRecord.DNDIncomingCallAlert.Value)
            );
        }
    }

    /// <summary>
    /// Pairs a CAIRS vendor configuration feature with the switch package whose value did not match
    /// it, so both sides are available to whoever handles the mismatch.
    /// </summary>
    public class OutOfSyncVendorConfigRecord
    {
        public CairsVendorConfigFeature CairsRecord { get; set; }
        public Unique.SwitchAPI.Cisco.VendorConfigPackage SwitchRecord { get; set; }
    }

    /// <summary>
    /// Compares vendor configuration features matched by manufacturer feature name. Besides filling
    /// MatchDictionary, it collects switch-only features in NewFeatures, mismatched pairs in
    /// OutOfSyncFeatures, and CAIRS-only features in UnusedFeatures.
    /// </summary>
    public class CiscoVendorConfigurationExistingComparison : SyncComparisonBase
    {
        /// <summary>
        /// Switch packages whose feature name has no CAIRS entry. These are added during
        /// LoadComparisonDictionary.
        /// </summary>
        public List<Unique.SwitchAPI.Cisco.VendorConfigPackage> NewFeatures = new List<Unique.SwitchAPI.Cisco.VendorConfigPackage>();
        /// <summary>
        /// Features present on both sides whose values differ.
        /// </summary>
        public List<OutOfSyncVendorConfigRecord> OutOfSyncFeatures = new List<OutOfSyncVendorConfigRecord>();
        /// <summary>
        /// This initial empty list is replaced in the constructor. Its final contents are the CAIRS
        /// features that no switch package named.
        /// </summary>
        public List<CairsVendorConfigFeature> UnusedFeatures = new List<CairsVendorConfigFeature>();

        public CiscoVendorConfigurationExistingComparison(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup) : base(recordPackage, lookup)
        {
            // Starts from every CAIRS feature. ToList makes a separate list, so removing items
            // later does not change the CAIRS VendorConfigFeatures dictionary.
            this.UnusedFeatures = RecordPackage.CairsRecord.Details.VendorConfigFeatures.Values.ToList();
        }
        internal override void LoadComparisonDictionary()
        {
            // Each switch package is classified on its own. For example, with CAIRS features A, B
            // and C, and switch packages A (same value) and D, the results are MatchDictionary
            // A=true and D=false, NewFeatures=[D], OutOfSyncFeatures empty, and UnusedFeatures=[B,
            // C].
            foreach (Unique.SwitchAPI.Cisco.VendorConfigPackage switchRecord in RecordPackage.SwitchRecord.VendorConfigPackage)
            {
                // The manufacturer feature name is both the lookup key into the CAIRS features and
                // the MatchDictionary key. If two switch packages share a name, the later result
                // overwrites the earlier entry.
                string FeatureIdentifier = switchRecord.FeatureModelList.SwitchFeatureCodeDTO.ManufacturerFeatureName;
                CairsVendorConfigFeature cairsRecord;
                // With no CAIRS feature under this name, the entry is marked false and the switch
                // package is kept as a new feature. UnusedFeatures is left unchanged.
                if (RecordPackage.CairsRecord.Details.VendorConfigFeatures.TryGetValue(FeatureIdentifier, out cairsRecord) == false)
                {
                    this.MatchDictionary[FeatureIdentifier] = false;
                    this.NewFeatures.Add(switchRecord);
                }
                else
                {
                    // The CAIRS setting value is compared with the text content of the switch
                    // package's value node.
                    bool valuesMatch = ValuesMatch(
                        cairsRecord.StandardFeatureParameter.Feature_Setting_Value,
                        switchRecord.ValueNode.InnerText
                    );
                    this.MatchDictionary[FeatureIdentifier] = valuesMatch;
                    // Only mismatches are recorded as out of sync. A matching feature appears just
                    // as true in MatchDictionary.
                    if (valuesMatch == false)
                    {
                        OutOfSyncFeatures.Add(
                            new OutOfSyncVendorConfigRecord {
                                CairsRecord = cairsRecord,
                                SwitchRecord = switchRecord
                            }
                        );
                    }
                    // Both matching and mismatched features count as used, so each is removed here
                    // whether or not its value agreed.
                    this.UnusedFeatures.Remove(cairsRecord);
                }
            }
        }
    }
}
