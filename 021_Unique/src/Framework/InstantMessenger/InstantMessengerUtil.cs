using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using UserDTO = Unique.DTO.Table.UserMain.DTOBasic;

namespace Unique.Framework.InstantMessenger
{
    /// <summary>
    /// A user of the messenger lists: the user's GUID, the name shown for it and the user's
    /// Windows (NT) login.
    /// </summary>
    [Serializable]
    public class UserGUIDandNTLogin : UserItem
    {
        public string NTLogin { get; set; }
    }

    /// <summary>A message sent to a user through the distributed events (018 InstantMessenger).</summary>
    [Serializable]
    public class ChatEvent : EventArgs
    {
        public string Message { get; set; }
        public Guid SendingUserGuid { get; set; }
    }

    /// <summary>Asks a user's client to close (018 InstantMessenger.LogOutUsers), with or without a warning first.</summary>
    [Serializable]
    public class CloseCairsEvent : EventArgs
    {
        public bool ShowWarning { get; set; }
        public Guid SendingUserGuid { get; set; }
    }

    /// <summary>
    /// Server side of the messenger: the users a message can go to and which users have signed out
    /// of the messenger. The sign-out state is kept by the server process for as long as it runs.
    /// </summary>
    public class InstantMessengerUtil
    {
        private static readonly HashSet<Guid> m_signedOutUsers = new HashSet<Guid>();

        public static void SignIn(Guid userGuid)
        {
            lock (m_signedOutUsers) m_signedOutUsers.Remove(userGuid);
        }

        public static void SignOut(Guid userGuid)
        {
            lock (m_signedOutUsers) m_signedOutUsers.Add(userGuid);
        }

        /// <summary>
        /// The given users (e.g. those the distributed event server reports as active) less those
        /// signed out of the messenger, with their names, ordered by name. A GUID that names no
        /// user is left out.
        /// </summary>
        public static List<UserGUIDandNTLogin> FilterSignedOutUsers(List<Guid> userGuids)
        {
            var wanted = new HashSet<Guid>(userGuids ?? new List<Guid>());
            lock (m_signedOutUsers) wanted.ExceptWith(m_signedOutUsers);
            if (wanted.Count == 0) return new List<UserGUIDandNTLogin>();
            return ToItems(CommonQuery<UserDTO>.List().Where(u => wanted.Contains(u.GUID)));
        }

        /// <summary>"InstantMessenger.LIST.AllUsers": every user, as UserGUIDandNTLogin items in "ReturnValue".</summary>
        public void GetAllUsers(ModelState modelState)
        {
            modelState.HashTable["ReturnValue"] = ToItems(CommonQuery<UserDTO>.List());
        }

        private static List<UserGUIDandNTLogin> ToItems(IEnumerable<UserDTO> users)
        {
            return users.Select(u => new UserGUIDandNTLogin
            {
                Guid = u.GUID,
                NTLogin = u.UserName,
                UserName = DisplayName(u)
            }).OrderBy(u => u.UserName, StringComparer.CurrentCultureIgnoreCase).ToList();
        }

        private static string DisplayName(UserDTO user)
        {
            string fullName = string.Join(" ", new[] { user.FirstName, user.LastName }.Where(n => !string.IsNullOrWhiteSpace(n)).Select(n => n.Trim()));
            return fullName.Length > 0 ? fullName : user.UserName;
        }
    }
}
