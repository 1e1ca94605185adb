/*
 * Decides whether two SwitchConnection records carry the same values by comparing them field by
 * field. It returns at the first difference, reads only public properties of DTOBasic and keeps no
 * state.
 */
namespace Unique.DTO.Table.SwitchConnection {
    public class Compare {
        /// <summary>
        /// Both arguments must be non-null, because the first line dereferences them. Strings
        /// compare ordinally and case-sensitively, so null and "" differ. Nullable fields are equal
        /// only when both are null or both hold the same value, so a null BaudRate differs from 0.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.ConnectionKeyGUID != second.ConnectionKeyGUID) return false;
            if (first.SwitchComputerName != second.SwitchComputerName) return false;
            if (first.SwitchInstanceNumber != second.SwitchInstanceNumber) return false;
            if (first.ConnectionType != second.ConnectionType) return false;
            if (first.UserName != second.UserName) return false;
            if (first.IPAddress != second.IPAddress) return false;
            if (first.IPPort != second.IPPort) return false;
            if (first.CommPort != second.CommPort) return false;
            if (first.DataBits != second.DataBits) return false;
            if (first.Parity != second.Parity) return false;
            if (first.StopBits != second.StopBits) return false;
            if (first.BaudRate != second.BaudRate) return false;
            if (first.UseRTS != second.UseRTS) return false;
            if (first.UseXOnXOff != second.UseXOnXOff) return false;
            if (first.ConnectionPriority != second.ConnectionPriority) return false;
            if (first.DedicatedSMA != second.DedicatedSMA) return false;
            if (first.InUse != second.InUse) return false;
            if (first.ClientIPorHostName != second.ClientIPorHostName) return false;
            if (first.PassthroughDeviceGUID != second.PassthroughDeviceGUID) return false;
            if (first.SecurityProtocolType != second.SecurityProtocolType) return false;
            if (first.SSHAuthenticationMethod != second.SSHAuthenticationMethod) return false;
            if (first.FolderPathfromCES != second.FolderPathfromCES) return false;
            // Reached only when all 24 checked fields agree. AccessCode is not among them, so two
            // records that differ only there still match.
            return true;
        }
    }
}
