using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Avaya.models;

namespace Unique.SwitchAPI.Avaya
{
    /// <summary>
    /// The switch's SIP users and their registration records as stored, and the sets by directory
    /// number, for the SIP registration sync.
    /// </summary>
    public class AvayaLookup
    {
        private readonly AvayaSwitchInstance m_switch;
        private readonly Dictionary<Guid, AvayaSipUser> m_users = new Dictionary<Guid, AvayaSipUser>();
        private List<AvayaRegistration> m_registrations = new List<AvayaRegistration>();
        private readonly Dictionary<string, SetMain> m_setsByDn = new Dictionary<string, SetMain>();

        /// <param name="s">the switch</param>
        /// <param name="forSipSync">true when the lookup serves the SIP registration sync (LoadSipData loads its data)</param>
        public AvayaLookup(AvayaSwitchInstance s, bool forSipSync)
        {
            m_switch = s;
            ForSipSync = forSipSync;
        }

        public bool ForSipSync { get; private set; }

        /// <summary>Loads the switch's SIP users and their registration records.</summary>
        public void LoadSipData()
        {
            m_users.Clear();
            foreach (var u in AvayaSipUser.Fetch("SELECT * FROM AvayaSipUser WHERE SwitchGUID = @0", m_switch.Guid))
                m_users[u.GUID] = u;
            m_registrations = AvayaRegistration.Fetch("SELECT AvayaRegistration.* FROM AvayaRegistration INNER JOIN AvayaSipUser ON AvayaSipUser.GUID = AvayaRegistration.AvayaUserGuid WHERE AvayaSipUser.SwitchGUID = @0", m_switch.Guid);
        }

        /// <summary>The stored user of a registration: by the switch's user id, else by login name.</summary>
        public AvayaSipUser GetAvayaUser(Registration reg)
        {
            AvayaSipUser user = null;
            if (reg.ID.HasValue) user = m_users.Values.FirstOrDefault(u => u.AvayaUserId == reg.ID);
            if (user == null && !string.IsNullOrEmpty(reg.Login))
                user = m_users.Values.FirstOrDefault(u => string.Equals(u.Login_Name, reg.Login, StringComparison.OrdinalIgnoreCase));
            return user;
        }

        public void AddUserToCache(AvayaSipUser user)
        {
            m_users[user.GUID] = user;
        }

        /// <summary>
        /// The stored registration record with the given registration id; with a SIP handle or MAC
        /// address, only among the records of that handle's user or of that MAC address.
        /// </summary>
        public AvayaRegistration GetRegistrationRecord(string sipHandle, string macAddress, string registrationId)
        {
            IEnumerable<AvayaRegistration> regs = m_registrations.Where(r => r.RegistrationId == registrationId);
            if (!string.IsNullOrEmpty(macAddress)) regs = regs.Where(r => string.Equals(r.MAC_Address, macAddress, StringComparison.OrdinalIgnoreCase));
            AvayaRegistration found = null;
            if (!string.IsNullOrEmpty(sipHandle))
                found = regs.FirstOrDefault(r => r.AvayaUserGuid.HasValue && m_users.ContainsKey(r.AvayaUserGuid.Value) && m_users[r.AvayaUserGuid.Value].SIP_Handle == sipHandle);
            return found ?? regs.FirstOrDefault();
        }

        /// <summary>The set of the switch that holds the directory number on one of its buttons.</summary>
        public SetMain GetSetMainFromDn(string dn)
        {
            if (string.IsNullOrEmpty(dn)) return null;
            SetMain set;
            if (!m_setsByDn.TryGetValue(dn, out set))
            {
                set = SetMain.FirstOrDefault("SELECT SetMain.* FROM SetMain INNER JOIN SetButton ON SetButton.SetGUID = SetMain.GUID" +
                    " INNER JOIN DirectoryLine ON DirectoryLine.SetButtonGUID = SetButton.GUID" +
                    " INNER JOIN NumberPlanListing ON NumberPlanListing.GUID = DirectoryLine.NumberPlanListingGUID" +
                    " WHERE NumberPlanListing.Directory_Number = @0 AND SetMain.SwitchGUID = @1", dn, m_switch.Guid);
                m_setsByDn[dn] = set;
            }
            return set;
        }
    }

    /// <summary>Compares a stored value with the switch's.</summary>
    public static class AvayaValueExtensions
    {
        public static bool ValuesMatch<T>(this T stored, T fromSwitch)
        {
            return EqualityComparer<T>.Default.Equals(stored, fromSwitch);
        }
    }
}
