
/*
 * Decides whether two switch line parameter rows hold the same values by checking every property
 * one by one, the key included. The check can be used to find out whether a row has changed since
 * it was loaded.
 */
namespace Unique.DTO.Table.CALTETIXSwitchLineParameter
{
    public class Compare
    {
        /// <summary>
        /// The method compares 34 properties in order and returns false at the first difference. If
        /// either argument is null, it throws a NullReferenceException when it first reads a
        /// property. Strings are compared by value, case-sensitively, and two nulls count as equal,
        /// but null and "" do not. For the nullable numbers, null equals only null, so null against
        /// 0 returns false. Because GUID is compared too, two rows with the same settings but
        /// different keys never match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.GUID != second.GUID) return false;
            // This line compares the parent key. A row moved to a different switch therefore
            // counts as different, even when every setting is the same.
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.LineAccountReturned != second.LineAccountReturned) return false;
            if (first.LineLabel != second.LineLabel) return false;
            if (first.LineKeys != second.LineKeys) return false;
            if (first.PrimaryRegistrarAddress != second.PrimaryRegistrarAddress) return false;
            if (first.PrimaryRegistrarAddressType != second.PrimaryRegistrarAddressType) return false;
            if (first.PrimaryRegistrarPort != second.PrimaryRegistrarPort) return false;
            if (first.PrimaryRegistrarTransportType != second.PrimaryRegistrarTransportType) return false;
            if (first.SecondaryRegistrarAddress != second.SecondaryRegistrarAddress) return false;
            if (first.SecondaryRegistrarPort != second.SecondaryRegistrarPort) return false;
            if (first.OutboundProxyAddress != second.OutboundProxyAddress) return false;
            if (first.OutboundProxyAddressType != second.OutboundProxyAddressType) return false;
            if (first.OutboundProxyPort != second.OutboundProxyPort) return false;
            if (first.OutboundProxyTransportType != second.OutboundProxyTransportType) return false;
            if (first.BackupServerEnabled != second.BackupServerEnabled) return false;
            if (first.BackupServerAddress != second.BackupServerAddress) return false;
            if (first.BackupServerPort != second.BackupServerPort) return false;
            if (first.BackupServerOutboundProxyAddress != second.BackupServerOutboundProxyAddress) return false;
            if (first.RegistrationExpiry != second.RegistrationExpiry) return false;
            if (first.VMAddress != second.VMAddress) return false;
            if (first.MWIEnabled != second.MWIEnabled) return false;
            if (first.InstantMsgEnabled != second.InstantMsgEnabled) return false;
            if (first.ShowMissedCall != second.ShowMissedCall) return false;
            if (first.OneTouchVM != second.OneTouchVM) return false;
            if (first.OverrideServerCertificateValidation != second.OverrideServerCertificateValidation) return false;
            if (first.ServerCertificateValidation != second.ServerCertificateValidation) return false;
            if (first.OverrideSystemCertificateFromPhone != second.OverrideSystemCertificateFromPhone) return false;
            if (first.PhoneCertificate != second.PhoneCertificate) return false;
            if (first.ServiceURL != second.ServiceURL) return false;
            if (first.CorporateDirectoryURL != second.CorporateDirectoryURL) return false;
            if (first.IdleScreenURL != second.IdleScreenURL) return false;
            if (first.RefreshRate != second.RefreshRate) return false;
            if (first.SMPOutOfRangeTimer != second.SMPOutOfRangeTimer) return false;

            // The method reaches true only after all 34 properties are equal. A new DTOBasic
            // property is ignored here unless a line for it is added.
            return true;
        }
    }
}
