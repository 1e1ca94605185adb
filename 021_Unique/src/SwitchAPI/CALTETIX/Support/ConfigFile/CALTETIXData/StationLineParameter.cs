/*
 * Holds a station's line parameters and fills any value the station leaves unset, first from its
 * switch's line parameters and then from fixed defaults. Load attaches the record once per
 * station, creating an empty one when none is stored, and runs the resolution in fill mode. In
 * strip mode the same resolution instead clears values equal to the switch's, leaving only station
 * overrides. The Resolve3c methods turn stored values into configuration strings, with their own
 * fallbacks for values still unset.
 */
using System.Data;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.CALTETIXStationLineParameter;
using Newtonsoft.Json;

namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
    public class StationLineParameter : DTOBasic, IChildDataSource
    {
        private DataTable m_DataTable;
        /// <summary>
        /// Kept out of JSON output, so serializing this object does not also serialize the cached
        /// table.
        /// </summary>
        [JsonIgnore]
        public DataTable DataTable
        {
            get
            {
                if (m_DataTable == null)
                    m_DataTable = To.CreateDataTable(this);
                return m_DataTable;
            }
        }

        public void FillAttributeData(AttributeData attributeData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillAttributeData(attributeData, tablesToLoad, this);
        }
        public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
        {
            DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
        }

        public static void Load(Station parent, CommandManager command)
        {
            // A parameter record already on the station is neither reloaded nor resolved again.
            if (parent.StationLineParameterDTO != null)
                return;

            var p_key = parent.GUID;
            var stationLineParameterDTO = command.StationLineParameter.TryLoadFirst(p_key);
            if (stationLineParameterDTO == null)
            {
                // With no stored row, an empty record is used, so the station still gets every
                // value from the switch or the defaults.
                stationLineParameterDTO = new StationLineParameter();
            }
            parent.StationLineParameterDTO = stationLineParameterDTO;
            // Passing true keeps station values and only fills gaps.
            stationLineParameterDTO.Load_ResolveAllSwitchDefaults(parent, true, command);
        }

        public void Load_ResolveAllSwitchDefaults(Station parent, bool keepMatchingValue, CommandManager command)
        {
            // The switch is loaded by the station's switch GUID on each run. Its Parameter may be
            // null, in which case every value falls back to the station's own value or the fixed
            // default.
            var lineParameter = command.LoadSwitch(parent.SwitchGUID);
            var switchDTO = lineParameter.Parameter;

            // Flags go through ResolveEnabledSetting, where a stored 0 counts as unset. The last
            // argument is the flag's fallback when the switch gives none.
            BackupServerEnabled = ResolveEnabledSetting(BackupServerEnabled, switchDTO?.BackupServerEnabled, keepMatchingValue, EnabledState.Disabled);
            InstantMsgEnabled = ResolveEnabledSetting(InstantMsgEnabled, switchDTO?.InstantMsgEnabled, keepMatchingValue, EnabledState.Enabled);
            MWIEnabled = ResolveEnabledSetting(MWIEnabled, switchDTO?.MWIEnabled, keepMatchingValue, EnabledState.Disabled);
            OneTouchVM = ResolveEnabledSetting(OneTouchVM, switchDTO?.OneTouchVM, keepMatchingValue, EnabledState.Enabled);
            OverrideServerCertificateValidation = ResolveEnabledSetting(OverrideServerCertificateValidation, switchDTO?.OverrideServerCertificateValidation, keepMatchingValue, EnabledState.Disabled);
            OverrideSystemCertificateFromPhone = ResolveEnabledSetting(OverrideSystemCertificateFromPhone, switchDTO?.OverrideSystemCertificateFromPhone, keepMatchingValue, EnabledState.Disabled);
            ServerCertificateValidation = ResolveEnabledSetting(ServerCertificateValidation, switchDTO?.ServerCertificateValidation, keepMatchingValue, EnabledState.Disabled);
            ShowMissedCall = ResolveEnabledSetting(ShowMissedCall, switchDTO?.ShowMissedCall, keepMatchingValue, EnabledState.Disabled);

            // Other values use the ResolveSetting overload that matches their type. Strings fall
            // back to an empty string unless a default is given.
            BackupServerAddress = ResolveSetting(BackupServerAddress, switchDTO?.BackupServerAddress, keepMatchingValue);
            BackupServerOutboundProxyAddress = ResolveSetting(BackupServerOutboundProxyAddress, switchDTO?.BackupServerOutboundProxyAddress, keepMatchingValue);
            // Example: with no station port and no switch port this becomes 5061; with a switch
            // port of 5060 it becomes 5060.
            BackupServerPort = ResolveSetting(BackupServerPort, switchDTO?.BackupServerPort, keepMatchingValue, 5061);
            CorporateDirectoryURL = ResolveSetting(CorporateDirectoryURL, switchDTO?.CorporateDirectoryURL, keepMatchingValue);
            IdleScreenURL = ResolveSetting(IdleScreenURL, switchDTO?.IdleScreenURL, keepMatchingValue);
            LineAccountReturned = ResolveSetting(LineAccountReturned, switchDTO?.LineAccountReturned, keepMatchingValue);
            LineKeys = ResolveSetting(LineKeys, switchDTO?.LineKeys, keepMatchingValue);
            LineLabel = ResolveSetting(LineLabel, switchDTO?.LineLabel, keepMatchingValue);
            OutboundProxyAddress = ResolveSetting(OutboundProxyAddress, switchDTO?.OutboundProxyAddress, keepMatchingValue);
            OutboundProxyAddressType = ResolveSetting(OutboundProxyAddressType, switchDTO?.OutboundProxyAddressType, keepMatchingValue, (byte)AddressType.Default);
            OutboundProxyPort = ResolveSetting(OutboundProxyPort, switchDTO?.OutboundProxyPort, keepMatchingValue, 5061);
            OutboundProxyTransportType = ResolveSetting(OutboundProxyTransportType, switchDTO?.OutboundProxyTransportType, keepMatchingValue, (byte)TransportType.TLS);
            PhoneCertificate = ResolveSetting(PhoneCertificate, switchDTO?.PhoneCertificate, keepMatchingValue);
            PrimaryRegistrarAddress = ResolveSetting(PrimaryRegistrarAddress, switchDTO?.PrimaryRegistrarAddress, keepMatchingValue);
            // A null default means this value stays unset when neither the station nor the switch
            // has one.
            PrimaryRegistrarAddressType = ResolveSetting(PrimaryRegistrarAddressType, switchDTO?.PrimaryRegistrarAddressType, keepMatchingValue, null);
            PrimaryRegistrarPort = ResolveSetting(PrimaryRegistrarPort, switchDTO?.PrimaryRegistrarPort, keepMatchingValue, 5061);
            PrimaryRegistrarTransportType = ResolveSetting(PrimaryRegistrarTransportType, switchDTO?.PrimaryRegistrarTransportType, keepMatchingValue, (byte)TransportType.TLS);
            RefreshRate = ResolveSetting(RefreshRate, switchDTO?.RefreshRate, keepMatchingValue);
            RegistrationExpiry = ResolveSetting(RegistrationExpiry, switchDTO?.RegistrationExpiry, keepMatchingValue, 300);
            SecondaryRegistrarAddress = ResolveSetting(SecondaryRegistrarAddress, switchDTO?.SecondaryRegistrarAddress, keepMatchingValue);
            SecondaryRegistrarPort = ResolveSetting(SecondaryRegistrarPort, switchDTO?.SecondaryRegistrarPort, keepMatchingValue, 5061);
            ServiceURL = ResolveSetting(ServiceURL, switchDTO?.ServiceURL, keepMatchingValue);
            SMPOutOfRangeTimer = ResolveSetting(SMPOutOfRangeTimer, switchDTO?.SMPOutOfRangeTimer, keepMatchingValue, (byte)15);
            VMAddress = ResolveSetting(VMAddress, switchDTO?.VMAddress, keepMatchingValue);
        }

        /// <summary>
        /// In fill mode (keepMatchingValue true) the result is the current value if it is
        /// non-empty, else the switch value if it is non-empty, else the default. In strip mode, an
        /// empty current value or one equal to the switch's gives an empty string, and any other
        /// current value is kept.
        /// </summary>
        private static string ResolveSetting(string currentValue, string switchValue, bool keepMatchingValue, string defaultValue = "")
        {
            if (!keepMatchingValue)
            {
                if (string.IsNullOrEmpty(currentValue)) return string.Empty;
                // string.Equals is ordinal and case-sensitive, so values that differ only in case
                // are kept as overrides.
                if (string.Equals(currentValue, switchValue)) return string.Empty;
            }

            if (!string.IsNullOrEmpty(currentValue)) return currentValue;
            if (!string.IsNullOrEmpty(switchValue)) return switchValue;
            return defaultValue;
        }

        /// <summary>
        /// Follows the same rules as the string overload, but returns null for cleared values.
        /// Strip-mode examples: current 5070 with switch 5060 gives 5070; current 5060 with switch
        /// 5060 gives null; no current value gives null.
        /// </summary>
        private static int? ResolveSetting(int? currentValue, int? switchValue, bool keepMatchingValue, int? defaultValue = 0)
        {
            if (!keepMatchingValue)
            {
                if (!currentValue.HasValue)
                    return null;
                // In a nullable comparison, a set current value never equals a missing switch
                // value, so such a value is kept.
                if (currentValue == switchValue)
                    return null;
            }
            if (currentValue.HasValue)
                return currentValue.Value;
            if (switchValue.HasValue)
                return switchValue.Value;
            return defaultValue;
        }

        /// <summary>
        /// Byte counterpart of the int overload, with the same fill and strip rules.
        /// </summary>
        private static byte? ResolveSetting(byte? currentValue, byte? switchValue, bool keepMatchingValue, byte? defaultValue = 0)
        {
            if (!keepMatchingValue)
            {
                if (!currentValue.HasValue)
                    return null;
                if (currentValue == switchValue)
                    return null;
            }
            if (currentValue.HasValue)
                return currentValue.Value;
            if (switchValue.HasValue)
                return switchValue.Value;
            return defaultValue;
        }

        /// <summary>
        /// In strip mode, an unset or switch-equal flag is cleared to null. Otherwise the switch
        /// value, or the given default when the switch has none, becomes the fallback for the
        /// two-argument overload.
        /// </summary>
        private static byte? ResolveEnabledSetting(byte? currentValue, byte? switchValue, bool keepMatchingValue, EnabledState defaultValue = EnabledState.Disabled)
        {
            if (!keepMatchingValue)
            {
                if (!currentValue.HasValue)
                    return null;
                if (currentValue == switchValue)
                    return null;
            }

            // Examples: in fill mode, current null with switch null and default Enabled gives
            // (byte)Enabled. In strip mode, current 0 and switch 1 are unequal, so the result is
            // 1, the switch value.
            return ResolveEnabledSetting(currentValue, switchValue ?? (byte)defaultValue);
        }

        /// <summary>
        /// A current value of 0 or null is treated as unset and replaced by the switch value; any
        /// other value wins.
        /// </summary>
        private static byte ResolveEnabledSetting(byte? currentValue, byte switchValue)
        {
            byte zero = 0;
            if (currentValue.GetValueOrDefault(zero) == zero)
            {
                return switchValue;
            }
            return currentValue.Value;
        }

        /// <summary>
        /// Falls back to 5061 when the port is unset, for instance after strip-mode resolution has
        /// cleared it.
        /// </summary>
        public string Resolve3cPrimaryRegistrarPort()
        {
            return PrimaryRegistrarPort.GetValueOrDefault(5061).ToString();
        }

        public string Resolve3cPrimaryRegistrarTransportType()
        {
            // An unset transport type is written as TCPOnly, unlike the TLS default that fill-mode
            // resolution uses.
            if (PrimaryRegistrarTransportType.HasValue == false)
                return "TCPOnly";
            var transportType = (TransportType)PrimaryRegistrarTransportType.Value;
            switch (transportType)
            {
                case TransportType.Default:
                    return "TCPOnly";
                case TransportType.DNS_NAPTR:
                    return "DNSNAPTR";
                case TransportType.TCP_Preferred:
                    return "TCPPreferred";
                case TransportType.TCP_ONLY:
                    return "TCPOnly";
                case TransportType.TLS:
                    return "TLS";
                case TransportType.UDP_ONLY:
                    return "UDPOnly";
                // Values outside the listed cases are left to the utility, with TLS as its
                // fallback.
                default:
                    return SwitchLineParameterUtility.TranslateData__TransportType(PrimaryRegistrarTransportType, TransportType.TLS);
            }
        }

        public string Resolve3cBackupServerEnabled()
        {
            // bool.ToString gives True or False, so lowering it yields true or false; the utility
            // falls back to false.
            return SwitchLineParameterUtility.TranslateData__EnabledStateToBool(BackupServerEnabled, false).ToString().ToLower();
        }

        public string Resolve3cBackupServerPort()
        {
            return BackupServerPort.GetValueOrDefault(5061).ToString();
        }

        public string Resolve3cRegistrationExpiry()
        {
            // An unset expiry is written as 300, matching the fill-mode default.
            return RegistrationExpiry.GetValueOrDefault(300).ToString();
        }

        public string Resolve3cOneTouchVM()
        {
            return SwitchLineParameterUtility.TranslateData__EnabledStateToBool(OneTouchVM, false).ToString().ToLower();
        }

        public string Resolve3cMWIEnabled()
        {
            return SwitchLineParameterUtility.TranslateData__EnabledStateToBool(MWIEnabled, false).ToString().ToLower();
        }

        public string Resolve3cServerCertificateValidation()
        {
            return SwitchLineParameterUtility.TranslateData__EnabledStateToBool(ServerCertificateValidation, false).ToString().ToLower();
        }

        public string Resolve3cServerCertificateValidationOverrideSystemSetting()
        {
            return SwitchLineParameterUtility.TranslateData__EnabledStateToBool(OverrideServerCertificateValidation, false).ToString().ToLower();
        }

        public string Resolve3cPhoneCertificateOverrideSystemSetting()
        {
            return SwitchLineParameterUtility.TranslateData__EnabledStateToBool(OverrideSystemCertificateFromPhone, false).ToString().ToLower();
        }
    }
}
