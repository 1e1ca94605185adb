/*
 * Translates the program's own SecurityProtocolType setting into the matching
 * System.Net.SecurityProtocolType flag through a one-to-one switch over four named values.
 */
namespace Unique.DTO.Table.SwitchConnection {
    public static class SecurityProtocolTypeConvert {
        public static System.Net.SecurityProtocolType GetDotNetSecurityProtocolTypeFromSwitchSetting(SecurityProtocolType cairsSpt) {
            switch (cairsSpt) {
                case SecurityProtocolType.Ssl3:
                    return System.Net.SecurityProtocolType.Ssl3;
                case SecurityProtocolType.Tls:
                    return System.Net.SecurityProtocolType.Tls;
                case SecurityProtocolType.Tls11:
                    return System.Net.SecurityProtocolType.Tls11;
                case SecurityProtocolType.Tls12:
                    return System.Net.SecurityProtocolType.Tls12;
                // Any other value, including numbers outside the enum, yields SystemDefault, which
                // leaves the protocol choice to the operating system.
                default:
                    return System.Net.SecurityProtocolType.SystemDefault;
            }
        }
    }
}
