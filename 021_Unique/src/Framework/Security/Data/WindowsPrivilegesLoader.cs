/*
 * Builds a UserPrivileges for a Windows login. The public Load looks up the user name; an existing
 * record gets a fresh login stamp, and a missing one is either created or returned as an empty
 * user. The private Load copies the record's fields into the model and resolves its profiles
 * through LoadUserProfiles. LoadCachedUserPrivileges also uses it to reread a user by GUID.
 * GetCurrentState turns the record's flags into UserCertificate.UserStatus, so both loaders report
 * the same status type. AddDefaultProfile is shared with CertificatePrivilegesLoader.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.GUIDSetting.Data;
using Unique.Framework.Security.Model;
using Unique.Utilities;
using UserDTO = Unique.DTO.Table.UserMain.DTOBasic;
using UserSchema = Unique.DTO.Table.UserMain.SchemaDef;

namespace Unique.Framework.Security.Data
{
    /// <summary>
    /// Loads the privileges of a client user who logs in by Windows user name (User_Main and its
    /// UserProfileAssoc profiles). A user name not yet in User_Main is added when asked: as a new
    /// unauthorized user, or authorized with the default user profile when the "Auto Authorize
    /// User" setting is on.
    /// </summary>
    public class WindowsPrivilegesLoader : Unique.Utilities.BaseClass.DisposableBase
    {
        /// <summary>
        /// The tag stored in UserPrivileges.UserSource for users loaded here.
        /// UpdateRevocationStatus checks a model against it.
        /// </summary>
        public static String UserSource = "Windows";

        private StandardLoadByRelatedString<UserDTO> CmdLoadByUserName;
        private StandardInsert<UserDTO> CmdInsertUser;
        private StandardUpdate<UserDTO> CmdUpdateUser;
        private StandardInsert<Unique.DTO.Table.UserProfileAssoc.DTOBasic> CmdInsertProfileAssoc;
        private LoadUserProfiles CmdLoadProfiles;

        /// <summary>
        /// Returns false, leaving the model unchanged, for a user from any other source. Otherwise
        /// it rereads the record by GUID and recomputes only the status.
        /// </summary>
        public static bool UpdateRevocationStatus(UserPrivileges userModel)
        {
            if (userModel.UserSource != UserSource)
                return false;

            UserDTO dtoUser = StandardLoadByRelatedGuid<UserDTO>.DoForceLoadFirst(userModel.UserGUID, UserSchema.FdGUID);
            userModel.CurrentState = GetCurrentState(dtoUser);
            return true;
        }

        public WindowsPrivilegesLoader()
        {
            CmdLoadByUserName = new StandardLoadByRelatedString<UserDTO>();
            CmdLoadByUserName.SearchStringFieldName = UserSchema.FdUserName;
            CmdInsertUser = new StandardInsert<UserDTO>();
            CmdUpdateUser = new StandardUpdate<UserDTO>();
            CmdInsertProfileAssoc = new StandardInsert<Unique.DTO.Table.UserProfileAssoc.DTOBasic>();
            CmdLoadProfiles = new LoadUserProfiles();
        }

        public UserPrivileges Load(string userName, bool createUserIfMissing)
        {
            UserPrivileges userModel = new UserPrivileges();
            userModel.DateTimeLoaded = DateTime.Now;

            UserDTO dtoUser = null;
            // An empty name is never looked up, and the next check also keeps it from being
            // created.
            if (!string.IsNullOrEmpty(userName))
                dtoUser = CmdLoadByUserName.TryLoadFirst(userName);

            if (dtoUser == null)
            {
                // The returned model has only its source and name set. No profiles are resolved
                // and no record is written.
                if (!createUserIfMissing || string.IsNullOrEmpty(userName))
                {
                    // No such user: an empty user with no rights.
                    userModel.UserSource = UserSource;
                    userModel.UserName = userName;
                    return userModel;
                }
                dtoUser = CreateUser(userName);
            }
            else
            {
                // The previous login is read before it is overwritten with this one.
                userModel.PreviousLoginLocation = dtoUser.LastLoginLocation;
                userModel.PreviousLoginDate = dtoUser.LastLoginDate;
                dtoUser.LastLoginDate = DateTime.Now;
                dtoUser.LastLoginLocation = ClientLocationInfo.GetLocation();
                CmdUpdateUser.Update(dtoUser);
            }

            userModel.Source = dtoUser.LastLoginLocation;
            Load(userModel, dtoUser);
            return userModel;
        }

        /// <summary>
        /// Loads again, from the database, the user of privileges loaded earlier.
        /// </summary>
        public UserPrivileges LoadCachedUserPrivileges(UserPrivileges userPrivs)
        {
            // The source and previous-login fields are carried over from the earlier object.
            // Unlike Load, this does not write a new login stamp; everything else is reread from
            // the record.
            UserPrivileges userModel = new UserPrivileges();
            userModel.DateTimeLoaded = DateTime.Now;
            userModel.Source = userPrivs.Source;
            userModel.PreviousLoginLocation = userPrivs.PreviousLoginLocation;
            userModel.PreviousLoginDate = userPrivs.PreviousLoginDate;

            UserDTO dtoUser = StandardLoadByRelatedGuid<UserDTO>.DoForceLoadFirst(userPrivs.UserGUID, UserSchema.FdGUID);
            Load(userModel, dtoUser);
            return userModel;
        }

        /// <summary>
        /// Sets the source and every field from the record, then replaces the profile lists. Both
        /// public loads rely on this step.
        /// </summary>
        private void Load(UserPrivileges userModel, UserDTO dtoUser)
        {
            userModel.UserSource = UserSource;
            userModel.UserGUID = dtoUser.GUID;
            userModel.UserName = dtoUser.UserName;
            userModel.FirstName = dtoUser.FirstName;
            userModel.LastName = dtoUser.LastName;
            userModel.EmailAddress = dtoUser.EmailAddress;
            userModel.OperatorNumber = dtoUser.OperatorNumber;
            userModel.ResourceManagerGUID = dtoUser.ResourceManagerGUID;
            userModel.CurrentState = GetCurrentState(dtoUser);
            userModel.IsSystemAdministrator = dtoUser.IsSystemAdministrator;
            userModel.WindowsServiceAccount = dtoUser.WindowServiceAccount;
            userModel.UCENotifications = dtoUser.UCENotifications;
            userModel.FilePermission = (Unique.DTO.Table.User.FilePermission)dtoUser.FileAttachmentPermission.GetValueOrDefault();
            userModel.NotePermission = (Unique.DTO.Table.User.NotePermission)dtoUser.NotePermission.GetValueOrDefault();
            userModel.NoteCategoryPermission = (Unique.DTO.Table.User.NoteCategoryPermission)dtoUser.NoteCategoryPermission.GetValueOrDefault();

            // The record's Limit By Site flag decides whether its profiles' sites restrict the
            // user.
            CmdLoadProfiles.ResolvePrivileges(userModel, dtoUser.LimitBySite);
        }

        private static Unique.DTO.Table.UserCertificate.UserStatus GetCurrentState(UserDTO dto)
        {
            // Disabled is checked first. Example: a record that is both disabled and
            // new-unauthorized reports Revoked.
            if (dto.Disabled)
                return Unique.DTO.Table.UserCertificate.UserStatus.Revoked;
            else if (dto.NewUnauthorizedUser)
                return Unique.DTO.Table.UserCertificate.UserStatus.New_User;
            else
                return Unique.DTO.Table.UserCertificate.UserStatus.Authorized;
        }

        private UserDTO CreateUser(string userName)
        {
            bool autoAuthorize = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Auto Authorize User", false);

            UserDTO dtoUser = CmdInsertUser.NewDTO();
            dtoUser.GUID = Guid.NewGuid();
            dtoUser.UserName = userName;
            dtoUser.Disabled = false;
            // With the setting off, the user starts as unauthorized and GetCurrentState reports
            // New_User.
            dtoUser.NewUnauthorizedUser = !autoAuthorize;
            dtoUser.LastLoginDate = DateTime.Now;
            dtoUser.LastLoginLocation = ClientLocationInfo.GetLocation();
            // The user is inserted before the association that refers to its GUID.
            CmdInsertUser.Insert(dtoUser);

            if (autoAuthorize)
                AddDefaultProfile(CmdInsertProfileAssoc, dtoUser.GUID);
            return dtoUser;
        }

        /// <summary>
        /// Gives an auto-authorized user the profile of the "DefaultUserProfile" setting, when set.
        /// </summary>
        internal static void AddDefaultProfile(StandardInsert<Unique.DTO.Table.UserProfileAssoc.DTOBasic> cmdInsert, Guid userGuid)
        {
            Guid? profileGuid;
            using (LoadByKey cmdLoadSetting = new LoadByKey())
            {
                // The setting is read as a GUID. A null or empty value means no default profile,
                // and nothing is inserted.
                profileGuid = cmdLoadSetting.LoadSettingValue("DefaultUserProfile");
            }
            if (!profileGuid.HasValue || profileGuid.Value == Guid.Empty)
                return;

            Unique.DTO.Table.UserProfileAssoc.DTOBasic dtoAssoc = cmdInsert.NewDTO();
            dtoAssoc.GUID = Guid.NewGuid();
            dtoAssoc.UserGUID = userGuid;
            dtoAssoc.ProfileGUID = profileGuid.Value;
            // The user gets precedence 1, which LoadUserProfiles sorts first, so this becomes the
            // primary profile.
            dtoAssoc.PrecedenceLevel = 1;
            cmdInsert.Insert(dtoAssoc);
        }

        /// <summary>
        /// Releases each command, including the profile loader, and clears its field.
        /// </summary>
        protected override void DoDispose()
        {
            ObjectHelper.DisposeExistingObject(this.CmdLoadByUserName);
            this.CmdLoadByUserName = null;
            ObjectHelper.DisposeExistingObject(this.CmdInsertUser);
            this.CmdInsertUser = null;
            ObjectHelper.DisposeExistingObject(this.CmdUpdateUser);
            this.CmdUpdateUser = null;
            ObjectHelper.DisposeExistingObject(this.CmdInsertProfileAssoc);
            this.CmdInsertProfileAssoc = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadProfiles);
            this.CmdLoadProfiles = null;
        }
    }
}
