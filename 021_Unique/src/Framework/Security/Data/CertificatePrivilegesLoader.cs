/*
 * Builds a UserPrivileges for a certificate login. Load reads the certificate, LoadCertDTO and
 * FindCert look for a matching UserCertificate record, and then one of three paths follows: the
 * related Windows user is returned, a new record is created, or the existing record's login stamp
 * is updated. After that, the record's fields are copied into the model and LoadUserProfiles fills
 * in its profiles. The command objects are created in the constructor, reused across calls and
 * released in DoDispose. UpdateRevocationStatus is static and needs no instance.
 */
using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.Security.Model;
using Unique.Utilities;
using CertDTO = Unique.DTO.Table.UserCertificate.DTOBasic;
using CertSchema = Unique.DTO.Table.UserCertificate.SchemaDef;

namespace Unique.Framework.Security.Data
{
    /// <summary>
    /// Loads the privileges of a client user who logs in by client certificate (UserCertificate and
    /// its UserProfileAssoc profiles). The user is found by the certificate's EDIPI, else its user
    /// name, else its serial number, and must hold the same certificate bytes; a renewed
    /// certificate with the same EDIPI replaces the stored one. In mixed mode a certificate not yet
    /// known logs in the related Windows user. Otherwise an unknown certificate is added as a new
    /// user: unauthorized, or authorized with the default user profile when the "Auto Authorize
    /// User" setting is on.
    /// </summary>
    public class CertificatePrivilegesLoader : Unique.Utilities.BaseClass.DisposableBase
    {
        /// <summary>
        /// The tag stored in UserPrivileges.UserSource. UpdateRevocationStatus compares a model
        /// against it to decide whether the model belongs to this loader.
        /// </summary>
        public static String UserSource = "Certificate";

        /// <summary>
        /// One lookup per identifying field. LoadCertDTO uses whichever matches the first
        /// identifier the certificate carries.
        /// </summary>
        private StandardLoadByRelatedString<CertDTO> CmdLoadByEDIPI;
        private StandardLoadByRelatedString<CertDTO> CmdLoadByUserName;
        private StandardLoadByRelatedString<CertDTO> CmdLoadBySerialNumber;
        private StandardInsert<CertDTO> CmdInsertCert;
        private StandardUpdate<CertDTO> CmdUpdateCert;
        private StandardInsert<Unique.DTO.Table.UserProfileAssoc.DTOBasic> CmdInsertProfileAssoc;
        private LoadUserProfiles CmdLoadProfiles;

        /// <summary>
        /// Returns false, leaving the model unchanged, for a user from any other source. For a
        /// certificate user it rereads only the status from the record with the user's GUID.
        /// </summary>
        public static bool UpdateRevocationStatus(UserPrivileges userModel)
        {
            if (userModel.UserSource != UserSource)
                return false;

            using (StandardLoadSingle<CertDTO> cmdLoad = new StandardLoadSingle<CertDTO>())
            {
                CertDTO dtoCert = cmdLoad.ForceLoadDataByGuid(userModel.UserGUID);
                userModel.CurrentState = (Unique.DTO.Table.UserCertificate.UserStatus)dtoCert.UserStatus;
            }
            return true;
        }

        public CertificatePrivilegesLoader()
        {
            CmdLoadByEDIPI = NewLoadByString(CertSchema.FdEDIPI);
            CmdLoadByUserName = NewLoadByString(CertSchema.FdUserName);
            CmdLoadBySerialNumber = NewLoadByString(CertSchema.FdSerialNumber);
            CmdInsertCert = new StandardInsert<CertDTO>();
            CmdUpdateCert = new StandardUpdate<CertDTO>();
            CmdInsertProfileAssoc = new StandardInsert<Unique.DTO.Table.UserProfileAssoc.DTOBasic>();
            CmdLoadProfiles = new LoadUserProfiles();
        }

        private static StandardLoadByRelatedString<CertDTO> NewLoadByString(string fieldName)
        {
            StandardLoadByRelatedString<CertDTO> cmd = new StandardLoadByRelatedString<CertDTO>();
            cmd.SearchStringFieldName = fieldName;
            return cmd;
        }

        public UserPrivileges Load(byte[] certBytes, string relatedWindowsUserName)
        {
            // The EDIPI, user name, serial number, email and raw bytes used below all come from
            // this model.
            UserCertificateModel certModel = UserCertificateModel.NewCertificateManager(certBytes);

            CertDTO dtoCert = LoadCertDTO(certModel);
            // The Windows fallback runs only when no certificate record matched and a Windows name
            // was given. It passes false, so no Windows user is ever created here. An unknown name
            // comes back with no user GUID set, which this check treats as Guid.Empty, and the
            // code then goes on to create a certificate user.
            if (dtoCert == null && !string.IsNullOrEmpty(relatedWindowsUserName))
            {
                using (WindowsPrivilegesLoader windowsLoader = new WindowsPrivilegesLoader())
                {
                    UserPrivileges windowsUser = windowsLoader.Load(relatedWindowsUserName, false);
                    if (windowsUser.UserGUID != Guid.Empty)
                        return windowsUser;
                }
            }

            UserPrivileges userModel = new UserPrivileges();
            userModel.DateTimeLoaded = DateTime.Now;
            // A new user is inserted already stamped with this login. For an existing user, the
            // previous login is copied out before the stamp is overwritten; reversing that order
            // would report the current login as the previous one.
            if (dtoCert == null)
            {
                dtoCert = CreateUser(certModel);
            }
            else
            {
                userModel.PreviousLoginLocation = dtoCert.LastLoginLocation;
                userModel.PreviousLoginDate = dtoCert.LastLoginDate;
                dtoCert.LastLoginDate = DateTime.Now;
                dtoCert.LastLoginLocation = ClientLocationInfo.GetLocation();
                CmdUpdateCert.Update(dtoCert);
            }

            userModel.UserSource = UserSource;
            // Both branches have just set LastLoginLocation to the current location, so Source is
            // where this login comes from.
            userModel.Source = dtoCert.LastLoginLocation;
            userModel.UserGUID = dtoCert.GUID;
            userModel.UserName = dtoCert.UserName;
            userModel.EmailAddress = dtoCert.EmailAddress;
            userModel.ResourceManagerGUID = dtoCert.ResourceManagerGUID;
            userModel.CurrentState = (Unique.DTO.Table.UserCertificate.UserStatus)dtoCert.UserStatus;
            userModel.IsSystemAdministrator = dtoCert.IsSystemAdministrator;
            userModel.WindowsServiceAccount = dtoCert.WindowServiceAccount;
            userModel.UCENotifications = dtoCert.UCENotifications;
            // A null permission becomes 0 of its enum.
            userModel.FilePermission = (Unique.DTO.Table.User.FilePermission)dtoCert.FileAttachmentPermission.GetValueOrDefault();
            userModel.NotePermission = (Unique.DTO.Table.User.NotePermission)dtoCert.NotePermission.GetValueOrDefault();
            userModel.NoteCategoryPermission = (Unique.DTO.Table.User.NoteCategoryPermission)dtoCert.NoteCategoryPermission.GetValueOrDefault();

            // The record's own Limit By Site flag decides whether the sites of its profiles
            // restrict this user.
            CmdLoadProfiles.ResolvePrivileges(userModel, dtoCert.LimitBySite);
            return userModel;
        }

        private CertDTO LoadCertDTO(UserCertificateModel certModel)
        {
            // Only the first non-empty identifier is tried, even if it finds nothing. Only the
            // EDIPI lookup may take over a record whose bytes differ. A certificate with none of
            // the three identifiers throws.
            if (!string.IsNullOrEmpty(certModel.EDIPI))
                return FindCert(CmdLoadByEDIPI, certModel.EDIPI, certModel, true);
            else if (!string.IsNullOrEmpty(certModel.UserName))
                return FindCert(CmdLoadByUserName, certModel.UserName, certModel, false);
            else if (!string.IsNullOrEmpty(certModel.SerialNumber))
                return FindCert(CmdLoadBySerialNumber, certModel.SerialNumber, certModel, false);
            else
                throw new ApplicationException("Certificate has no valid identification information.");
        }

        /// <summary>
        /// Every record that shares the value is compared byte by byte, and the first exact match
        /// is returned. Without a match, and only when renewal is allowed, the first record found
        /// takes the new certificate and is saved. Example: two records share an EDIPI and neither
        /// holds these bytes, so found[0] is overwritten. The user-name and serial-number lookups
        /// return null in that case instead.
        /// </summary>
        private CertDTO FindCert(StandardLoadByRelatedString<CertDTO> cmdLoad, string fieldValue, UserCertificateModel certModel, bool renewOnSameValue)
        {
            List<CertDTO> found = cmdLoad.LoadAll(fieldValue);
            foreach (CertDTO dtoCert in found)
            {
                if (BytesMatch(dtoCert.CertificateBytes, certModel.CertificateBytes))
                    return dtoCert;
            }

            // A new certificate was issued: only the EDIPI stays the same, so the user's record
            // takes the new certificate.
            if (renewOnSameValue && found.Count > 0)
            {
                CertDTO dtoCert = found[0];
                UpdateCertDTO(dtoCert, certModel);
                CmdUpdateCert.Update(dtoCert);
                return dtoCert;
            }
            return null;
        }

        private CertDTO CreateUser(UserCertificateModel certModel)
        {
            // The setting counts as off when it is not set.
            bool autoAuthorize = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Auto Authorize User", false);

            CertDTO dtoCert = CmdInsertCert.NewDTO();
            dtoCert.GUID = Guid.NewGuid();
            UpdateCertDTO(dtoCert, certModel);
            dtoCert.UserStatus = (byte)(autoAuthorize ? Unique.DTO.Table.UserCertificate.UserStatus.Authorized : Unique.DTO.Table.UserCertificate.UserStatus.New_User);
            dtoCert.LastLoginDate = DateTime.Now;
            dtoCert.LastLoginLocation = ClientLocationInfo.GetLocation();
            // The record is inserted before the profile association, which refers to the user's
            // new GUID.
            CmdInsertCert.Insert(dtoCert);

            if (autoAuthorize)
                WindowsPrivilegesLoader.AddDefaultProfile(CmdInsertProfileAssoc, dtoCert.GUID);
            return dtoCert;
        }

        /// <summary>
        /// The identifiers and bytes are always replaced, even when empty. The email is replaced
        /// only when the certificate carries one, so a stored address survives a certificate
        /// without one.
        /// </summary>
        private static void UpdateCertDTO(CertDTO dtoCert, UserCertificateModel certModel)
        {
            dtoCert.CertificateBytes = certModel.CertificateBytes;
            dtoCert.EDIPI = certModel.EDIPI;
            dtoCert.SerialNumber = certModel.SerialNumber;
            dtoCert.UserName = certModel.UserName;
            if (!String.IsNullOrEmpty(certModel.EmailAddress))
                dtoCert.EmailAddress = certModel.EmailAddress;
        }

        /// <summary>
        /// A null on either side gives false, so a record with no stored bytes never matches.
        /// Example: lengths 2 and 3 fail at once; [1,2] against [1,3] fails at index 1.
        /// </summary>
        private static bool BytesMatch(byte[] firstGroup, byte[] secondGroup)
        {
            if (firstGroup == null || secondGroup == null || firstGroup.Length != secondGroup.Length)
                return false;

            for (int i = 0; i < firstGroup.Length; i++)
            {
                if (firstGroup[i] != secondGroup[i])
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Releases each command and clears its field. After this the loader can no longer run
        /// queries.
        /// </summary>
        protected override void DoDispose()
        {
            ObjectHelper.DisposeExistingObject(this.CmdLoadByEDIPI);
            this.CmdLoadByEDIPI = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadByUserName);
            this.CmdLoadByUserName = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadBySerialNumber);
            this.CmdLoadBySerialNumber = null;
            ObjectHelper.DisposeExistingObject(this.CmdInsertCert);
            this.CmdInsertCert = null;
            ObjectHelper.DisposeExistingObject(this.CmdUpdateCert);
            this.CmdUpdateCert = null;
            ObjectHelper.DisposeExistingObject(this.CmdInsertProfileAssoc);
            this.CmdInsertProfileAssoc = null;
            ObjectHelper.DisposeExistingObject(this.CmdLoadProfiles);
            this.CmdLoadProfiles = null;
        }
    }
}
