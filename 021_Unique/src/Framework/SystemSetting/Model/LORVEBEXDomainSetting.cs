using System;

namespace Unique.Framework.SystemSetting.Model
{
    /// <summary>
    /// The system setting "Cairs_LORVEBEX_Domain": the host (with or without its scheme) where the
    /// web service's application runs, and the links into it that emails carry. A host given
    /// without a scheme is taken as https; a trailing slash is dropped.
    /// </summary>
    public class LORVEBEXDomainSetting
    {
        private const string ApplicationPath = "/LORVEBEX";

        public LORVEBEXDomainSetting(string hostName)
        {
            string host = (hostName ?? string.Empty).Trim().TrimEnd('/');
            if (host.Length > 0 && host.IndexOf("://", StringComparison.Ordinal) < 0)
                host = "https://" + host;
            HostUrl = host;
        }

        /// <summary>The application's base address (scheme and host), empty when the setting is empty.</summary>
        public string HostUrl { get; }

        /// <summary>
        /// The link that opens the work order of the number in the application, e.g.
        /// https://host/LORVEBEX/WorkOrder/12345; empty when no host is set.
        /// </summary>
        public string GetWorkOrderAppUrl(string orderNumber)
        {
            if (string.IsNullOrEmpty(HostUrl))
                return string.Empty;
            return HostUrl + ApplicationPath + "/WorkOrder/" + Uri.EscapeDataString(orderNumber ?? string.Empty);
        }
    }
}
