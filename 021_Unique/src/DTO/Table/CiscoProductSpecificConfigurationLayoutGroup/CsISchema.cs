/*
 * Holds an equality check for this namespace's DTOBasic rows and a factory for a typed query
 * helper over those rows. IsMatch compares the row's members one at a time in a fixed order and
 * returns false at the first mismatch. GetHelper builds a fresh InstanceTableQuery tied to
 * DTOBasic and SchemaName, the row and column-name types of this namespace. Both are static, so
 * callers need no instance and no order of calls.
 */
namespace Unique.DTO.Table.CiscoProductSpecificConfigurationLayoutGroup {
    using Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.Utilities.DTO.Reflection;

    public class Compare {
        /// <summary>
        /// Neither argument may be null, since the first comparison reads a member from each. Each
        /// member is compared with the != operator defined for its own type, and a single differing
        /// member is enough to return false.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            // GUID is checked first, so rows with different keys are rejected before any setting
            // is examined. Two rows with the same GUID still fail to match if any later member
            // differs.
            if (first.GUID != second.GUID) {
                return false;
            }
            if (first.CiscoPhoneGuid != second.CiscoPhoneGuid) {
                return false;
            }
            if (first.DisableSpeakerphone != second.DisableSpeakerphone) {
                return false;
            }
            if (first.DisableSpeakerphoneandHeadset != second.DisableSpeakerphoneandHeadset) {
                return false;
            }
            if (first.PCPort != second.PCPort) {
                return false;
            }
            if (first.SettingsAccess != second.SettingsAccess) {
                return false;
            }
            if (first.GratuitousArp != second.GratuitousArp) {
                return false;
            }
            if (first.PCVoiceVlanAccess != second.PCVoiceVlanAccess) {
                return false;
            }
            if (first.AutoLineSelect != second.AutoLineSelect) {
                return false;
            }
            if (first.WebAccess != second.WebAccess) {
                return false;
            }
            if (first.DaysDisplayNotActive != second.DaysDisplayNotActive) {
                return false;
            }
            if (first.DisplayOnTime != second.DisplayOnTime) {
                return false;
            }
            if (first.DisplayOnDuration != second.DisplayOnDuration) {
                return false;
            }
            if (first.DisplayIdleTimeout != second.DisplayIdleTimeout) {
                return false;
            }
            if (first.SpanToPcPort != second.SpanToPcPort) {
                return false;
            }
            if (first.LoggingDisplay != second.LoggingDisplay) {
                return false;
            }
            // LoadServer and IPv6LoadServer, checked further down, are separate members compared
            // on their own. If one row holds a value only in LoadServer and another holds the same
            // value only in IPv6LoadServer, the rows do not match.
            if (first.LoadServer != second.LoadServer) {
                return false;
            }
            if (first.RecordingTone != second.RecordingTone) {
                return false;
            }
            if (first.RecordingToneLocalVolume != second.RecordingToneLocalVolume) {
                return false;
            }
            if (first.RecordingToneRemoteVolume != second.RecordingToneRemoteVolume) {
                return false;
            }
            if (first.RecordingToneDuration != second.RecordingToneDuration) {
                return false;
            }
            if (first.DisplayOnWhenIncomingCall != second.DisplayOnWhenIncomingCall) {
                return false;
            }
            if (first.RTCP != second.RTCP) {
                return false;
            }
            if (first.MoreSoftkeyTimer != second.MoreSoftkeyTimer) {
                return false;
            }
            if (first.AutoCallSelect != second.AutoCallSelect) {
                return false;
            }
            if (first.LogServer != second.LogServer) {
                return false;
            }
            if (first.AdvertiseG722Codec != second.AdvertiseG722Codec) {
                return false;
            }
            if (first.WidebandHeadsetUIControl != second.WidebandHeadsetUIControl) {
                return false;
            }
            if (first.WidebandHandsetUIControl != second.WidebandHandsetUIControl) {
                return false;
            }
            if (first.WidebandHeadset != second.WidebandHeadset) {
                return false;
            }
            if (first.WidebandHandset != second.WidebandHandset) {
                return false;
            }
            if (first.PeerFirmwareSharing != second.PeerFirmwareSharing) {
                return false;
            }
            if (first.CiscoDiscoveryProtocolSwitchPort != second.CiscoDiscoveryProtocolSwitchPort) {
                return false;
            }
            if (first.CiscoDiscoveryProtocolPCPort != second.CiscoDiscoveryProtocolPCPort) {
                return false;
            }
            if (first.LinkLayerDiscoveryProtocolSwitchPort != second.LinkLayerDiscoveryProtocolSwitchPort) {
                return false;
            }
            if (first.LinkLayerDiscoveryProtocolPCPort != second.LinkLayerDiscoveryProtocolPCPort) {
                return false;
            }
            // The check order only decides which mismatch ends the method first. The result is the
            // same in any order, because every member must be equal for a match.
            if (first.LLDPAssetID != second.LLDPAssetID) {
                return false;
            }
            if (first.LLDPPowerPriority != second.LLDPPowerPriority) {
                return false;
            }
            if (first.IPv6LoadServer != second.IPv6LoadServer) {
                return false;
            }
            if (first.IPv6LogServer != second.IPv6LogServer) {
                return false;
            }
            if (first.Authentication802dot1x != second.Authentication802dot1x) {
                return false;
            }
            if (first.DetectUnifiedCMConnectionFailure != second.DetectUnifiedCMConnectionFailure) {
                return false;
            }
            if (first.MinimumRingVolume != second.MinimumRingVolume) {
                return false;
            }
            if (first.HeadsetSidetoneLevel != second.HeadsetSidetoneLevel) {
                return false;
            }
            if (first.HTTPSServer != second.HTTPSServer) {
                return false;
            }
            if (first.SwitchPortRemoteConfiguration != second.SwitchPortRemoteConfiguration) {
                return false;
            }
            if (first.SSHAccess != second.SSHAccess) {
                return false;
            }
            if (first.LoginAccess != second.LoginAccess) {
                return false;
            }
            if (first.SRTCP80bit != second.SRTCP80bit) {
                return false;
            }
            // CustomerSupportUse is the last member compared. A member added to the row type is
            // ignored by IsMatch until a check for it is written in this list.
            if (first.CustomerSupportUse != second.CustomerSupportUse) {
                return false;
            }
            // Reached only when all fifty compared members are equal. Members of the row type that
            // are not listed above play no part in the result.
            return true;
        }
    }

    /// <summary>
    /// Query adds a single static factory to CommonTableQuery&lt;DTOBasic&gt; and keeps no state of
    /// its own.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic> {
        /// <summary>
        /// Each call returns a new InstanceTableQuery, so callers never share one helper object.
        /// The type arguments bind the helper to this namespace's DTOBasic rows and SchemaName
        /// column names.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
