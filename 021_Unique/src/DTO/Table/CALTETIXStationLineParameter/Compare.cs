/*
 * Tells whether two CALTETIXStationLineParameter rows hold the same values across the thirty-four
 * properties listed, checking them in order and returning false at the first difference. Strings,
 * ints and GUIDs compare with the plain != operator, while the tinyint settings are first
 * converted to int? so they compare by numeric value.
 */
namespace Unique.DTO.Table.CALTETIXStationLineParameter
{
    public class Compare
    {
        /// <summary>
        /// Neither argument may be null, since the first check reads first.GUID; comparing a row
        /// with itself returns true.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            // Unlike the other tables here, the second identifier checked is CALTETIXStationGUID,
            // not SwitchGUID.
            if (first.CALTETIXStationGUID != second.CALTETIXStationGUID)
                return false;
            // Text settings compare ordinally and case-sensitively, so a LineLabel of Front Desk
            // versus front desk, or null versus empty, is a mismatch.
            if (first.LineAccountReturned != second.LineAccountReturned)    // nvarchar(0)
                return false;
            if (first.LineLabel != second.LineLabel)    // nvarchar(0)
                return false;
            if (first.LineKeys != second.LineKeys)    // int(32)
                return false;
            if (first.PrimaryRegistrarAddress != second.PrimaryRegistrarAddress)    // nvarchar(0)
                return false;
            // Both sides go through (int?) before comparing: if both are null they count as equal,
            // null against 0 is a mismatch, and two values match only when their numbers are the
            // same, for example 1 and 1.
            if ((int?)first.PrimaryRegistrarAddressType != (int?)second.PrimaryRegistrarAddressType)    // tinyint(8)
                return false;
            // Ports compare as whole numbers, so a port of 5060 against 5061 stops the check here
            // and returns false.
            if (first.PrimaryRegistrarPort != second.PrimaryRegistrarPort)    // int(32)
                return false;
            if ((int?)first.PrimaryRegistrarTransportType != (int?)second.PrimaryRegistrarTransportType)    // tinyint(8)
                return false;
            if (first.SecondaryRegistrarAddress != second.SecondaryRegistrarAddress)    // nvarchar(0)
                return false;
            if (first.SecondaryRegistrarPort != second.SecondaryRegistrarPort)    // int(32)
                return false;
            if (first.OutboundProxyAddress != second.OutboundProxyAddress)    // nvarchar(0)
                return false;
            if ((int?)first.OutboundProxyAddressType != (int?)second.OutboundProxyAddressType)    // tinyint(8)
                return false;
            if (first.OutboundProxyPort != second.OutboundProxyPort)    // int(32)
                return false;
            if ((int?)first.OutboundProxyTransportType != (int?)second.OutboundProxyTransportType)    // tinyint(8)
                return false;
            if ((int?)first.BackupServerEnabled != (int?)second.BackupServerEnabled)    // tinyint(8)
                return false;
            if (first.BackupServerAddress != second.BackupServerAddress)    // nvarchar(0)
                return false;
            if (first.BackupServerPort != second.BackupServerPort)    // int(32)
                return false;
            if (first.BackupServerOutboundProxyAddress != second.BackupServerOutboundProxyAddress)    // nvarchar(0)
                return false;
            if (first.RegistrationExpiry != second.RegistrationExpiry)    // int(32)
                return false;
            if (first.VMAddress != second.VMAddress)    // nvarchar(0)
                return false;
            if ((int?)first.MWIEnabled != (int?)second.MWIEnabled)    // tinyint(8)
                return false;
            if ((int?)first.InstantMsgEnabled != (int?)second.InstantMsgEnabled)    // tinyint(8)
                return false;
            if ((int?)first.ShowMissedCall != (int?)second.ShowMissedCall)    // tinyint(8)
                return false;
            if ((int?)first.OneTouchVM != (int?)second.OneTouchVM)    // tinyint(8)
                return false;
            if ((int?)first.OverrideServerCertificateValidation != (int?)second.OverrideServerCertificateValidation)    // tinyint(8)
                return false;
            if ((int?)first.ServerCertificateValidation != (int?)second.ServerCertificateValidation)    // tinyint(8)
                return false;
            if ((int?)first.OverrideSystemCertificateFromPhone != (int?)second.OverrideSystemCertificateFromPhone)    // tinyint(8)
                return false;
            // PhoneCertificate may be long text; because checks stop at the first difference, it
            // is only read when every earlier property matched.
            if (first.PhoneCertificate != second.PhoneCertificate)    // nvarchar(-1)
                return false;
            if (first.ServiceURL != second.ServiceURL)    // nvarchar(0)
                return false;
            if (first.CorporateDirectoryURL != second.CorporateDirectoryURL)    // nvarchar(0)
                return false;
            if (first.IdleScreenURL != second.IdleScreenURL)    // nvarchar(0)
                return false;
            if (first.RefreshRate != second.RefreshRate)    // int(32)
                return false;
            // This is the last check, so reaching the return below means all thirty-four
            // properties agreed.
            if ((int?)first.SMPOutOfRangeTimer != (int?)second.SMPOutOfRangeTimer)    // tinyint(8)
                return false;

            return true;
        }
    }
}
