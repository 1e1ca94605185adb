/*
 * Maps the StandardSetTemplateCiscoPhoneDeviceInformationGroup table for data access. DTOBasic
 * holds one row, with each property bound to its column by both NPoco and reflection attributes.
 * Compare tests two rows for equality property by property, and Query returns a helper typed on
 * DTOBasic and SchemaName. Apart from the two GUIDs, every column is a string, a nullable boolean
 * or a nullable byte, so each of them can hold null where the other row types would hold a
 * default.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.StandardSetTemplateCiscoPhoneDeviceInformationGroup {
    /// <summary>
    /// These attributes give NPoco the table and the GUID primary key. Under ExplicitColumns, only
    /// properties with NPoco's Column attribute are mapped, and each property repeats the same
    /// column name in the reflection Column attribute, so both must be edited together.
    /// </summary>
    [Serializable]
    [Lib.NPoco.TableName("StandardSetTemplateCiscoPhoneDeviceInformationGroup")]
    [Lib.NPoco.PrimaryKey("GUID")]
    [Lib.NPoco.ExplicitColumns]
    [Utilities.DTO.Reflection.TableOrView("StandardSetTemplateCiscoPhoneDeviceInformationGroup")]
    public class DTOBasic : IDTOBase, GUIDField {
        /// <summary>
        /// The primary key is marked in both attribute sets; because Guid is a value type, a new
        /// instance holds Guid.Empty here.
        /// </summary>
        [Utilities.DTO.Reflection.PrimaryKey]
        [Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// Unlike the columns that follow, this one is non-nullable, so it cannot show a missing
        /// value and stays Guid.Empty until assigned.
        /// </summary>
        [Utilities.DTO.Reflection.Column("StandardSetTemplateCiscoPhoneGUID")]
        [Lib.NPoco.Column("StandardSetTemplateCiscoPhoneGUID")]
        public Guid StandardSetTemplateCiscoPhoneGUID { get; set; }
        /// <summary>
        /// Nullable&lt;bool&gt; has three states: true, false, or null for not set. Code that reads
        /// it has to handle null, for example with a null check or GetValueOrDefault.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Device_Is_Enabled")]
        [Lib.NPoco.Column("Device_Is_Enabled")]
        public Nullable<bool> DeviceIsEnabled { get; set; }
        [Utilities.DTO.Reflection.Column("Device_Is_Trusted")]
        [Lib.NPoco.Column("Device_Is_Trusted")]
        public Nullable<bool> DeviceIsTrusted { get; set; }
        /// <summary>
        /// String columns may be null, and this class applies no length or format rule to them.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Description")]
        [Lib.NPoco.Column("Description")]
        public String Description { get; set; }
        [Utilities.DTO.Reflection.Column("Device_Pool")]
        [Lib.NPoco.Column("Device_Pool")]
        public String DevicePool { get; set; }
        [Utilities.DTO.Reflection.Column("Common_Device_Configuration")]
        [Lib.NPoco.Column("Common_Device_Configuration")]
        public String CommonDeviceConfiguration { get; set; }
        [Utilities.DTO.Reflection.Column("Softkey_Template")]
        [Lib.NPoco.Column("Softkey_Template")]
        public String SoftkeyTemplate { get; set; }
        [Utilities.DTO.Reflection.Column("Common_Phone_Profile")]
        [Lib.NPoco.Column("Common_Phone_Profile")]
        public String CommonPhoneProfile { get; set; }
        [Utilities.DTO.Reflection.Column("Calling_Search_Space")]
        [Lib.NPoco.Column("Calling_Search_Space")]
        public String CallingSearchSpace { get; set; }
        [Utilities.DTO.Reflection.Column("AAR_Calling_Search_Space")]
        [Lib.NPoco.Column("AAR_Calling_Search_Space")]
        public String AARCallingSearchSpace { get; set; }
        [Utilities.DTO.Reflection.Column("Media_Resource_Group_List")]
        [Lib.NPoco.Column("Media_Resource_Group_List")]
        public String MediaResourceGroupList { get; set; }
        [Utilities.DTO.Reflection.Column("User_Hold_MOH_Audio_Source")]
        [Lib.NPoco.Column("User_Hold_MOH_Audio_Source")]
        public String UserHoldMOHAudioSource { get; set; }
        [Utilities.DTO.Reflection.Column("Network_Hold_MOH_Audio_Source")]
        [Lib.NPoco.Column("Network_Hold_MOH_Audio_Source")]
        public String NetworkHoldMOHAudioSource { get; set; }
        [Utilities.DTO.Reflection.Column("Location")]
        [Lib.NPoco.Column("Location")]
        public String Location { get; set; }
        [Utilities.DTO.Reflection.Column("AAR_Group")]
        [Lib.NPoco.Column("AAR_Group")]
        public String AARGroup { get; set; }
        [Utilities.DTO.Reflection.Column("User_Locale")]
        [Lib.NPoco.Column("User_Locale")]
        public String UserLocale { get; set; }
        [Utilities.DTO.Reflection.Column("Network_Locale")]
        [Lib.NPoco.Column("Network_Locale")]
        public String NetworkLocale { get; set; }
        /// <summary>
        /// Nullable&lt;byte&gt; holds 0 to 255 or null; this class gives no meaning to the
        /// individual numbers.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Built_In_Bridge")]
        [Lib.NPoco.Column("Built_In_Bridge")]
        public Nullable<byte> BuiltInBridge { get; set; }
        [Utilities.DTO.Reflection.Column("Privacy")]
        [Lib.NPoco.Column("Privacy")]
        public Nullable<byte> Privacy { get; set; }
        [Utilities.DTO.Reflection.Column("Device_Mobility_Mode")]
        [Lib.NPoco.Column("Device_Mobility_Mode")]
        public Nullable<byte> DeviceMobilityMode { get; set; }
        [Utilities.DTO.Reflection.Column("Owner")]
        [Lib.NPoco.Column("Owner")]
        public Nullable<byte> Owner { get; set; }
        /// <summary>
        /// Stored as a String, unlike the byte-typed Owner column just above it.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Owner_User_Id")]
        [Lib.NPoco.Column("Owner_User_Id")]
        public String OwnerUserId { get; set; }
        [Utilities.DTO.Reflection.Column("Phone_Personalization")]
        [Lib.NPoco.Column("Phone_Personalization")]
        public Nullable<byte> PhonePersonalization { get; set; }
        [Utilities.DTO.Reflection.Column("Services_Provisioning")]
        [Lib.NPoco.Column("Services_Provisioning")]
        public String ServicesProvisioning { get; set; }
        [Utilities.DTO.Reflection.Column("Phone_Load_Name")]
        [Lib.NPoco.Column("Phone_Load_Name")]
        public String PhoneLoadName { get; set; }
        [Utilities.DTO.Reflection.Column("Single_Button_Barge")]
        [Lib.NPoco.Column("Single_Button_Barge")]
        public String SingleButtonBarge { get; set; }
        [Utilities.DTO.Reflection.Column("Join_Across_Lines")]
        [Lib.NPoco.Column("Join_Across_Lines")]
        public Nullable<byte> JoinAcrossLines { get; set; }
        [Utilities.DTO.Reflection.Column("User_Trusted_Relay_Point")]
        [Lib.NPoco.Column("User_Trusted_Relay_Point")]
        public Nullable<byte> UserTrustedRelayPoint { get; set; }
        [Utilities.DTO.Reflection.Column("BLF_Audible_Alert_Setting_Phone_Idle")]
        [Lib.NPoco.Column("BLF_Audible_Alert_Setting_Phone_Idle")]
        public Nullable<byte> BLFAudibleAlertSettingPhoneIdle { get; set; }
        [Utilities.DTO.Reflection.Column("BLF_Audible_Alert_Setting_Phone_Busy")]
        [Lib.NPoco.Column("BLF_Audible_Alert_Setting_Phone_Busy")]
        public Nullable<byte> BLFAudibleAlertSettingPhoneBusy { get; set; }
        [Utilities.DTO.Reflection.Column("Always_Use_Prime_Line")]
        [Lib.NPoco.Column("Always_Use_Prime_Line")]
        public Nullable<byte> AlwaysUsePrimeLine { get; set; }
        [Utilities.DTO.Reflection.Column("Always_Use_Prime_Line_for_Voice_Message")]
        [Lib.NPoco.Column("Always_Use_Prime_Line_for_Voice_Message")]
        public Nullable<byte> AlwaysUsePrimeLineforVoiceMessage { get; set; }
        [Utilities.DTO.Reflection.Column("GeoLocation")]
        [Lib.NPoco.Column("GeoLocation")]
        public String GeoLocation { get; set; }
        /// <summary>
        /// The last five columns are Nullable&lt;bool&gt; again and need the same three-state
        /// handling as DeviceIsEnabled.
        /// </summary>
        [Utilities.DTO.Reflection.Column("Allow_Control_of_Device_from_CTI")]
        [Lib.NPoco.Column("Allow_Control_of_Device_from_CTI")]
        public Nullable<bool> AllowControlofDevicefromCTI { get; set; }
        [Utilities.DTO.Reflection.Column("Logged_Into_Hunt_Group")]
        [Lib.NPoco.Column("Logged_Into_Hunt_Group")]
        public Nullable<bool> LoggedIntoHuntGroup { get; set; }
        [Utilities.DTO.Reflection.Column("Remote_Device")]
        [Lib.NPoco.Column("Remote_Device")]
        public Nullable<bool> RemoteDevice { get; set; }
        [Utilities.DTO.Reflection.Column("Protected_Device")]
        [Lib.NPoco.Column("Protected_Device")]
        public Nullable<bool> ProtectedDevice { get; set; }
        [Utilities.DTO.Reflection.Column("Require_Off_Premise_Location")]
        [Lib.NPoco.Column("Require_Off_Premise_Location")]
        public Nullable<bool> RequireOffPremiseLocation { get; set; }

        /// <summary>
        /// Makes a shallow copy with MemberwiseClone. Every property is a Guid, a nullable value
        /// type or an immutable string, so the copy shares no mutable state with its source.
        /// </summary>
        public DTOBasic Copy() {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    /// <summary>
    /// Compares all 39 properties by value and ignores object identity, so a Copy matches its
    /// source until either one changes.
    /// </summary>
    public class Compare {
        /// <summary>
        /// Returns false at the first property that differs, in declaration order. A null argument
        /// throws NullReferenceException on the first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.GUID != second.GUID) return false;
            if (first.StandardSetTemplateCiscoPhoneGUID != second.StandardSetTemplateCiscoPhoneGUID) return false;
            // The lifted != on nullables treats two nulls as equal. Null against false, or against
            // 0 in the byte columns, counts as a difference.
            if (first.DeviceIsEnabled != second.DeviceIsEnabled) return false;
            if (first.DeviceIsTrusted != second.DeviceIsTrusted) return false;
            // Strings compare by ordinal value, so case matters and null does not equal "".
            if (first.Description != second.Description) return false;
            if (first.DevicePool != second.DevicePool) return false;
            if (first.CommonDeviceConfiguration != second.CommonDeviceConfiguration) return false;
            if (first.SoftkeyTemplate != second.SoftkeyTemplate) return false;
            if (first.CommonPhoneProfile != second.CommonPhoneProfile) return false;
            if (first.CallingSearchSpace != second.CallingSearchSpace) return false;
            if (first.AARCallingSearchSpace != second.AARCallingSearchSpace) return false;
            if (first.MediaResourceGroupList != second.MediaResourceGroupList) return false;
            if (first.UserHoldMOHAudioSource != second.UserHoldMOHAudioSource) return false;
            if (first.NetworkHoldMOHAudioSource != second.NetworkHoldMOHAudioSource) return false;
            if (first.Location != second.Location) return false;
            if (first.AARGroup != second.AARGroup) return false;
            if (first.UserLocale != second.UserLocale) return false;
            if (first.NetworkLocale != second.NetworkLocale) return false;
            // For example, BuiltInBridge values 1 and 1 match, 1 and null do not, and null and
            // null do.
            if (first.BuiltInBridge != second.BuiltInBridge) return false;
            if (first.Privacy != second.Privacy) return false;
            if (first.DeviceMobilityMode != second.DeviceMobilityMode) return false;
            if (first.Owner != second.Owner) return false;
            if (first.OwnerUserId != second.OwnerUserId) return false;
            if (first.PhonePersonalization != second.PhonePersonalization) return false;
            if (first.ServicesProvisioning != second.ServicesProvisioning) return false;
            if (first.PhoneLoadName != second.PhoneLoadName) return false;
            if (first.SingleButtonBarge != second.SingleButtonBarge) return false;
            if (first.JoinAcrossLines != second.JoinAcrossLines) return false;
            if (first.UserTrustedRelayPoint != second.UserTrustedRelayPoint) return false;
            if (first.BLFAudibleAlertSettingPhoneIdle != second.BLFAudibleAlertSettingPhoneIdle) return false;
            if (first.BLFAudibleAlertSettingPhoneBusy != second.BLFAudibleAlertSettingPhoneBusy) return false;
            if (first.AlwaysUsePrimeLine != second.AlwaysUsePrimeLine) return false;
            if (first.AlwaysUsePrimeLineforVoiceMessage != second.AlwaysUsePrimeLineforVoiceMessage) return false;
            if (first.GeoLocation != second.GeoLocation) return false;
            if (first.AllowControlofDevicefromCTI != second.AllowControlofDevicefromCTI) return false;
            if (first.LoggedIntoHuntGroup != second.LoggedIntoHuntGroup) return false;
            if (first.RemoteDevice != second.RemoteDevice) return false;
            if (first.ProtectedDevice != second.ProtectedDevice) return false;
            // A property added to DTOBasic needs its own check here; otherwise rows that differ
            // only in that property will still match.
            if (first.RequireOffPremiseLocation != second.RequireOffPremiseLocation) return false;
            return true;
        }
    }
    public class Query : CommonTableQuery<DTOBasic> {
        /// <summary>
        /// Returns a new InstanceTableQuery on each call, typed on DTOBasic and SchemaName; no
        /// instance is reused between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
