using System.Linq;
using System.Net.Mail;

namespace Unique.Framework.Email.Util
{
    /// <summary>
    /// Helpers for the parts of a mail message that work notes and logs write out as text.
    /// </summary>
    public static class MailHelper
    {
        /// <summary>
        /// The addresses in one line, each as the message shows it ("Name" &lt;address&gt; or the
        /// bare address), separated by the separator; empty for no addresses.
        /// </summary>
        public static string JoinAddressCollection(MailAddressCollection addresses, string separator)
        {
            if (addresses == null)
                return string.Empty;
            return string.Join(separator, addresses.Select(address => address.ToString()));
        }
    }
}
