using System;
using System.Net.Mail;

namespace Unique.Framework.Email.Util
{
    /// <summary>
    /// Checks of e-mail addresses before they are put on a message.
    /// </summary>
    public static class AddressHelper
    {
        /// <summary>
        /// True when the text is one plain e-mail address (local part, "@", domain with a dot), as a
        /// message's From, To, Cc or Bcc takes it; false for empty text, display-name forms or lists.
        /// </summary>
        public static bool IsValidEmailFormat(string address)
        {
            if (string.IsNullOrWhiteSpace(address)) return false;
            string text = address.Trim();
            try
            {
                var parsed = new MailAddress(text);
                if (!string.Equals(parsed.Address, text, StringComparison.OrdinalIgnoreCase)) return false;
                int at = text.LastIndexOf('@');
                return at > 0 && text.IndexOf('.', at) > at + 1 && !text.EndsWith(".");
            }
            catch (FormatException)
            {
                return false;
            }
        }
    }
}
