/*
 * Builds a one-line, comma-separated description of a switch phone record for error messages. It
 * uses the device-name key plus whichever record fields have text.
 */
using System.Text;
using System.Collections.Generic;
using System.Linq;
using System;

namespace Unique.Framework.StandardSets.Sync.Cisco
{
    public static class CiscoSyncErrorHelper
    {
        public static string TryFindRecIdInSwitchRecord(KeyValuePair<string, Unique.SwitchAPI.Cisco.SwitchPhoneListQueryRecord> switchRec)
        {
            StringBuilder sb = new StringBuilder();
            // A key that is blank or only whitespace is left out.
            if (switchRec.Key.Trim() != string.Empty)
            {
                sb.Append("Device Name - " + switchRec.Key);
            }
            if (switchRec.Value != null)
            {
                var swRec = switchRec.Value;
                AppendWithCommaAsNeeded("Primary Number", swRec.DirectoryNumber, sb);
                AppendWithCommaAsNeeded("Mac Address", swRec.MACAddress, sb);
                AppendWithCommaAsNeeded("IP Address", swRec.IPAddress, sb);
                AppendWithCommaAsNeeded("Phone Model", swRec.PhoneModel, sb);
                AppendWithCommaAsNeeded("Phone Template", swRec.PhoneTemplate, sb);
                AppendWithCommaAsNeeded("CiscoID", swRec.CUCMGuid.ToString(), sb);
            }
            return sb.ToString();
        }

        /// <summary>
        /// With the key SEP01 and a DirectoryNumber of 1000, the text begins "Device Name - SEP01,
        /// Primary Number - 1000". Fields that are null or empty add nothing.
        /// </summary>
        private static void AppendWithCommaAsNeeded(string itemId, string itemValue, StringBuilder sb)
        {
            if (!string.IsNullOrEmpty(itemValue))
            {
                // A separator goes in only when something has already been written, so the text
                // never starts with a comma.
                if (sb.ToString() != string.Empty)
                {
                    sb.Append(", ");
                }
                sb.Append(itemId + " - " + itemValue);
            }
        }
    }

}
