/*
 * Holds one signed-in user's identity, its profiles and its user-level note and file permissions,
 * and answers permission questions from them. Action and menu checks search each profile's key
 * dictionary, walking up dotted parent keys until an entry is found. A system administrator passes
 * every such check before any profile is looked at. Note and attachment rules come from the user's
 * own permission enums instead of the profiles. The Verify methods turn a failed rule into an
 * ApplicationException.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.DTO.Table.UserCertificate;

namespace Unique.Framework.Security.Model
{
    /// <summary>
    /// One signed-in user: who it is, the profiles it holds and what they allow. The loaders fill
    /// it at login and it is cached in the session, so it is Serializable.
    /// A user is limited by site, organization or account only when every profile it holds sets
    /// that limit; an action or menu is granted when any profile grants it.
    /// </summary>
    [Serializable]
    public class UserPrivileges
    {
        /// <summary>
        /// Every collection starts empty and its setter is private, so the loaders must add to
        /// these instances; they are never null.
        /// </summary>
        public UserPrivileges()
        {
            ProfileAssoc = new List<ProfilePrivileges>();
            OrgAssoc = new HashSet<Guid>();
            AccountAssoc = new HashSet<Guid>();
            WorkCenters = new HashSet<Guid>();
            Switches = new HashSet<Guid>();
            BetaFeatures = new BetaFeatures();
        }

        public Guid UserGUID { get; set; }
        public string UserName { get; set; }

        /// <summary>
        /// The user who works in this user's name, when one does: the record history
        /// (SystemDataChange.UserGUID) names that user instead of UserGUID. Null otherwise.
        /// </summary>
        public Guid? ImpersonatorGuid { get; set; }
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string EmailAddress { get; set; }
        public string OperatorNumber { get; set; }
        public string UserSource { get; set; }
        public string Source { get; set; }
        public DateTime DateTimeLoaded { get; set; }
        public Unique.Utilities.ByRefObject DateLastChanged { get; set; }
        public string PreviousLoginLocation { get; set; }
        public DateTime? PreviousLoginDate { get; set; }
        public bool ResetPassword { get; set; }
        public UserStatus CurrentState { get; set; }
        public Guid? UserSiteGUID { get; set; }
        public Guid? UserOrgGUID { get; set; }
        public Guid? SupervisingManagerGUID { get; set; }
        public Guid? TCOGUID { get; set; }
        public Guid? ResourceManagerGUID { get; set; }
        public bool IsSystemAdministrator { get; set; }
        public bool WindowsServiceAccount { get; set; }

        public List<ProfilePrivileges> ProfileAssoc { get; private set; }
        public HashSet<Guid> OrgAssoc { get; private set; }
        public HashSet<Guid> AccountAssoc { get; private set; }
        public HashSet<Guid> WorkCenters { get; private set; }
        /// <summary>
        /// The switches the user's profiles are associated with (ProfileSwitchAssoc); the user may
        /// change the sync schedules of these switches.
        /// </summary>
        public HashSet<Guid> Switches { get; private set; }
        public BetaFeatures BetaFeatures { get; private set; }

        /// <summary>The sites of every profile the user holds.</summary>
        public HashSet<Guid> SiteAssoc
        {
            // A new set is built on each call, so adding to the result leaves the profiles
            // unchanged. Profiles with sites {A,B} and {B,C} give {A,B,C}.
            get { return new HashSet<Guid>(ProfileAssoc.SelectMany(p => p.SiteAssoc)); }
        }

        public bool IsLimitBySite
        {
            get { return IsLimitedByEveryProfile(p => p.LimitBySite); }
        }

        public bool IsLimitedByOrg
        {
            get { return IsLimitedByEveryProfile(p => p.LimitByOrg); }
        }

        public bool IsLimitedByAccount
        {
            get { return IsLimitedByEveryProfile(p => p.LimitByAccount); }
        }

        private bool IsLimitedByEveryProfile(Func<ProfilePrivileges, bool> limit)
        {
            // The profile count check matters because All is true on an empty list: without it, a
            // user with no profiles would be limited by site, organization and account at once.
            if (IsSystemAdministrator || ProfileAssoc.Count == 0)
                return false;
            return ProfileAssoc.All(limit);
        }

        /// <summary>The user's UCE notification setting (User.UCENotificationType).</summary>
        public byte UCENotifications { get; set; }
        public Unique.DTO.Table.User.NotePermission NotePermission { get; set; }
        public Unique.DTO.Table.User.FilePermission FilePermission { get; set; }
        public Unique.DTO.Table.User.NoteCategoryPermission NoteCategoryPermission { get; set; }

        /// <summary>
        /// Returns the raw setting, None included; only GetUCEMinimumNotificationLevel maps None to
        /// a level above Critical.
        /// </summary>
        public int UCENotificationLevel()
        {
            return UCENotifications;
        }

        /// <summary>
        /// The lowest UCE event type the user is shown: the notification setting itself, or
        /// above every type when notifications are off.
        /// </summary>
        public int GetUCEMinimumNotificationLevel()
        {
            // The byte setting is compared with the enum's None value cast to byte; any other
            // setting is returned unchanged as the minimum level.
            if (UCENotifications == (byte)Unique.DTO.Table.User.UCENotificationType.None)
                return (int)Unique.DTO.Table.User.UCENotificationType.Critical + 1;
            return UCENotifications;
        }

        public bool AllowListNotes
        {
            get { return NotePermission != Unique.DTO.Table.User.NotePermission.None; }
        }

        public bool AllowManageCategories
        {
            get { return NoteCategoryPermission == Unique.DTO.Table.User.NoteCategoryPermission.Full; }
        }

        public bool AllowListFileAttachments
        {
            get { return FilePermission != Unique.DTO.Table.User.FilePermission.None; }
        }

        public bool AllowOpenFileAttachments
        {
            get { return FilePermission != Unique.DTO.Table.User.FilePermission.None; }
        }

        public bool AllowAddFileAttachments
        {
            // Listing and opening attachments need only a setting other than None; adding needs
            // Full or All_But_Delete; deleting needs Full alone.
            get { return FilePermission == Unique.DTO.Table.User.FilePermission.Full || FilePermission == Unique.DTO.Table.User.FilePermission.All_But_Delete; }
        }

        public bool AllowDeleteFileAttachments
        {
            get { return FilePermission == Unique.DTO.Table.User.FilePermission.Full; }
        }

        public void VerifyAllowNoteAdd()
        {
            // Each note level is stricter than the last: adding accepts Full, All_But_Delete or
            // Read_and_Add, updating drops Read_and_Add, and deleting requires Full.
            Verify(NotePermission == Unique.DTO.Table.User.NotePermission.Full || NotePermission == Unique.DTO.Table.User.NotePermission.All_But_Delete || NotePermission == Unique.DTO.Table.User.NotePermission.Read_and_Add, "add notes");
        }

        public void VerifyAllowNoteUpdate()
        {
            Verify(NotePermission == Unique.DTO.Table.User.NotePermission.Full || NotePermission == Unique.DTO.Table.User.NotePermission.All_But_Delete, "update notes");
        }

        public void VerifyAllowNoteDelete()
        {
            Verify(NotePermission == Unique.DTO.Table.User.NotePermission.Full, "delete notes");
        }

        public void VerifyAllowManageCategories()
        {
            Verify(AllowManageCategories, "manage note categories");
        }

        public void VerifyAllowAddFileAttachments()
        {
            Verify(AllowAddFileAttachments, "add file attachments");
        }

        public void VerifyAllowDeleteFileAttachments()
        {
            Verify(AllowDeleteFileAttachments, "delete file attachments");
        }

        private static void Verify(bool allowed, string what)
        {
            // The text is built from the verb phrase, so Verify(false, "delete notes") reports
            // "...permission to delete notes." This is a plain ApplicationException, so a handler
            // that catches only ActionNotAuthorizedException will not see it.
            if (!allowed)
                throw new ApplicationException("Your user privileges do not give you permission to " + what + ".  If you believe this to be in error, please contact your system administrator.");
        }

        public bool IsRevoked()
        {
            return CurrentState == UserStatus.Revoked;
        }

        public bool IsAuthorized()
        {
            return CurrentState == UserStatus.Authorized;
        }

        public bool IsActionEnabled(string actionKey)
        {
            // Each flag is tested per entry, so the three checks can disagree: with one profile
            // granting Visible only and another Enabled only, IsActionEnabled and IsActionVisible
            // are true while IsActionAllowed is false.
            return IsSystemAdministrator || FindPermissions(actionKey, p => p.ActionKeyList).Any(r => r.Enabled);
        }

        public bool IsActionVisible(string actionKey)
        {
            return IsSystemAdministrator || FindPermissions(actionKey, p => p.ActionKeyList).Any(r => r.Visible);
        }

        public bool IsActionAllowed(string actionKey)
        {
            return IsSystemAdministrator || FindPermissions(actionKey, p => p.ActionKeyList).Any(r => r.Visible && r.Enabled);
        }

        public bool IsMenuAvailable(string menuKey)
        {
            // Menus use the same search over MenuKeyList; available requires one entry that is
            // both visible and enabled.
            return IsSystemAdministrator || FindPermissions(menuKey, p => p.MenuKeyList).Any(r => r.Visible && r.Enabled);
        }

        public bool IsMenuEnabled(string menuKey)
        {
            return IsSystemAdministrator || FindPermissions(menuKey, p => p.MenuKeyList).Any(r => r.Enabled);
        }

        public bool IsMenuVisible(string menuKey)
        {
            return IsSystemAdministrator || FindPermissions(menuKey, p => p.MenuKeyList).Any(r => r.Visible);
        }

        /// <summary>
        /// For each profile, the entry of the nearest configured key: the key itself, else its
        /// dotted parents ("A.B.C", then "A.B", then "A").
        /// </summary>
        private IEnumerable<ResourcePermission> FindPermissions(string key, Func<ProfilePrivileges, Dictionary<string, ResourcePermission>> keyList)
        {
            // A null or empty key yields no entries, so every check on it is false unless the user
            // is a system administrator.
            if (string.IsNullOrEmpty(key))
                yield break;

            // The method is a lazy iterator, so Any stops reading profiles once one entry passes.
            foreach (ProfilePrivileges profile in ProfileAssoc)
            {
                Dictionary<string, ResourcePermission> permissions = keyList(profile);
                string current = key;
                while (true)
                {
                    ResourcePermission permission;
                    // The dictionaries compare keys without regard to case, so "orders.edit" finds
                    // an entry stored as "Orders.Edit".
                    if (permissions.TryGetValue(current, out permission))
                    {
                        yield return permission;
                        // Only the nearest entry of each profile counts: for "Orders.Edit.Save", a
                        // disabled "Orders.Edit" entry hides an enabled "Orders" entry in the same
                        // profile.
                        break;
                    }
                    int lastDot = current.LastIndexOf('.');
                    // Once no dot remains, the profile has no entry for the key or any parent and
                    // adds nothing.
                    if (lastDot < 0)
                        break;
                    // Cutting at the last dot turns "Orders.Edit.Save" into "Orders.Edit" and then
                    // into "Orders".
                    current = current.Substring(0, lastDot);
                }
            }
        }
    }
}
