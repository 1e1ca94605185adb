using System;
using Unique.Framework.SystemSetting;

namespace Unique.CAIRS.Common.SysSettings.ValueHelper
{
    /// <summary>
    /// The "Server to Client Messaging" system setting: None turns the messages from the server
    /// to the clients (and the messenger) off, LongPoll lets the clients wait on the server for them.
    /// The setting is read when the object is created.
    /// </summary>
    public class ServerToClientMessaging
    {
        public const string SettingName = "Server to Client Messaging";
        public const string None = "None";
        public const string LongPoll = "LongPoll";

        private readonly string m_value;

        public ServerToClientMessaging()
        {
            m_value = LoadStandard.GetString(SettingName, None).Trim();
        }

        public static string SettingDescription()
        {
            return "How the server sends messages to the clients: " + None + " (off) or " + LongPoll + " (each client waits on the server for its messages).";
        }

        /// <summary>True unless the setting is LongPoll.</summary>
        public bool IsDisabled()
        {
            return !string.Equals(m_value, LongPoll, StringComparison.OrdinalIgnoreCase);
        }
    }
}
