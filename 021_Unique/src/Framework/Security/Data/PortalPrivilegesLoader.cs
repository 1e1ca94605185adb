/*
 * Resolves a portal subscriber's login into a UserPrivileges model, by client certificate, by
 * Windows user name, or by user name and password. Each public Load finds the subscriber row and
 * its user-lookup row, or creates both when the "Auto Authorize Subscriber" setting is on. The
 * private Load then copies the row into the model, stamps the login time and location, and
 * resolves privileges. The database commands are built once in the constructor, shared by every
 * step, and released in DoDispose, so an instance must be disposed after use. The static
 * UpdateRevocationStatus works without an instance and handles only models this loader filled.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.SubscriberMain;
using Unique.SP.Security;
using Unique.Utilities;
using Unique.Framework.Security.Model;
using Unique.Framework.GUIDSetting.Data;
using Unique.Framework.Security.Exceptions;

namespace Unique.Framework.Security.Data
{
public class PortalPrivilegesLoader : Unique.Utilities.BaseClass.DisposableBase
{
    /// <summary>
    /// Stamped into every model this loader fills, and compared by UpdateRevocationStatus to tell
    /// whether a model came from here.
    /// </summary>
    public static String UserSource = "Subscriber";

    /// <summary>
    /// Pairs a subscriber row with its user-lookup row, which shares the subscriber's GUID; the
    /// lookup row carries the login type and the name the user signs in with.
    /// </summary>
    private class SubscriberDTOUser
    {
        public DTOBasic Subscriber;
        public Unique.DTO.Table.UserLookup.DTOBasic Lookup;
    }

    /// <summary>
    /// Created in InitCommands and disposed in DisposeCommands; the same insert and update commands
    /// serve both new and existing rows.
    /// </summary>
    private LoadSubscriberDirectProfile CmdLoadSubscriberAssoc;
    private StandardInsert<DTOBasic> CmdInsertSubscriber;
    private StandardUpdate<DTOBasic> CmdUpdateSubscriber;
    private StandardInsert<Unique.DTO.Table.UserLookup.DTOBasic> CmdInsertLookup;
    private StandardUpdate<Unique.DTO.Table.UserLookup.DTOBasic> CmdUpdateLookup;
    private StandardLoadSingle<Unique.DTO.Table.UserLookup.DTOBasic> CmdLoadLookup;

    /// <summary>
    /// Each loader searches subscribers by one string column set in InitCommands;
    /// LoadDTODataByCertificate picks which of the three certificate loaders runs.
    /// </summary>
    private StandardLoadByRelatedString<DTOBasic> CmdLoadByWindowsUserName;
    private StandardLoadByRelatedString<DTOBasic> CmdLoadByCertEDIPI;
    private StandardLoadByRelatedString<DTOBasic> CmdLoadByCertUserName;
    private StandardLoadByRelatedString<DTOBasic> CmdLoadByCertSerialNumber;

    /// <summary>
    /// Returns false for a model whose UserSource is not this loader's, so a caller can try other
    /// loaders. Otherwise it reloads the subscriber by the model's UserGUID and refreshes only
    /// CurrentState.
    /// </summary>
    public static bool UpdateRevocationStatus(UserPrivileges userModel)
    {
        if (userModel.UserSource != UserSource)
            return false;

        using (Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle<DTOBasic> cmdLoad = new StandardLoadSingle<DTOBasic>())
        {
            DTOBasic dtoSubscriber = cmdLoad.ForceLoadDataByGuid(userModel.UserGUID);
            userModel.CurrentState = GetCurrentState(dtoSubscriber);
        }

        return true;
    }

    public PortalPrivilegesLoader()
    {
        this.InitCommands();
    }

    private bool GetAutoCreateSubscriberSetting()
    {
        return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Auto Authorize Subscriber", false);
    }

    /// <summary>
    /// Certificate login: the subscriber is matched on the certificate's own fields and bytes, and
    /// the model's UserName comes from the certificate user name rather than the stored login name.
    /// </summary>
    public UserPrivileges Load(byte[] certBytes, string relatedWindowsUserName)
    {
        UserPrivileges userModel = new UserPrivileges();
        userModel.DateTimeLoaded = DateTime.Now;

        UserCertificateModel certModel = UserCertificateModel.NewCertificateManager(certBytes);

        SubscriberDTOUser dtoValue = this.LoadDTODataByCertificate(certModel, relatedWindowsUserName);
        this.Load(userModel, dtoValue, true, true);
        return userModel;
    }

    /// <summary>
    /// Windows login: no password is checked. A missing user is auto-created only if the setting
    /// allows it; otherwise the model is filled from a blank record.
    /// </summary>
    public UserPrivileges Load(string userName)
    {
        UserPrivileges userModel = new UserPrivileges();
        userModel.DateTimeLoaded = DateTime.Now;

        SubscriberDTOUser dtoValue = LoadDTODataByWindowsUser(userName, string.Empty, true);
        Load(userModel, dtoValue, false, true);
        return userModel;
    }

    /// <summary>
    /// Forms login. The checks run in a fixed order and each throws its own exception: no record,
    /// no stored password, wrong password, unofficial account, explicitly unauthorized, disabled.
    /// The search runs with auto-create on, so when the setting is enabled an unknown name is
    /// created with this password and then passes the checks below.
    /// </summary>
    public UserPrivileges Load(string userName, string password)
    {
        UserPrivileges userModel = new UserPrivileges();
        userModel.DateTimeLoaded = DateTime.Now;

        SubscriberDTOUser dtoValue = LoadDTODataByWindowsUser(userName, password, true);

        if (dtoValue.Subscriber.GUID.IsEmpty())
        {
            throw new AccountNotFoundException();
        }

        Encrypt encrypter = new Encrypt();

        // A record with no stored password cannot be compared, so it is reported as needing a
        // reset rather than as a failed login.
        if (String.IsNullOrEmpty(dtoValue.Subscriber.Password))
        {
            throw new PasswordResetRequiredException();
        }

        // The user name is the second argument to both encrypt and decrypt, so stored text only
        // decrypts under the same user name it was saved with.
        string decrypted = encrypter.DecryptText(dtoValue.Subscriber.Password, userName);

        if (password != decrypted)
        {
            throw new LoginFailedException();
        }

        // Throw exception if user is unofficial and they are not allowed to login to sub portal
        if (dtoValue.Subscriber.AccountType == (int)Unique.DTO.Table.SubscriberMain.AccountType.Unofficial)
        {
            throw new UnofficialNotAllowedException();
        }

        // A null Authorized or Disabled passes these two checks; only an explicit false or true
        // blocks the login.
        if (dtoValue.Subscriber.Authorized.HasValue && !dtoValue.Subscriber.Authorized.Value)
        {
            throw new AccountNotAuthorizedException();
        }
        if (dtoValue.Subscriber.Disabled.HasValue && dtoValue.Subscriber.Disabled.Value)
        {
            throw new AccountDisabled();
        }
        Load(userModel, dtoValue, false, true);
        return userModel;
    }

    /// <summary>
    /// Final step shared by all logins. The previous login date and location are read before
    /// UpdateLastLoginInfo overwrites them with now and the current client location. Source is read
    /// after that call, so it holds the new location.
    /// </summary>
    private void Load(UserPrivileges userModel, SubscriberDTOUser dtoValue, bool useCertificate, bool updateLastLoginRecord)
    {
        userModel.UserSource = UserSource;
        userModel.PreviousLoginLocation = dtoValue.Subscriber.LastLoginLocation;
        userModel.PreviousLoginDate = dtoValue.Subscriber.LastLoginDate;

        this.UpdateLastLoginInfo(dtoValue, updateLastLoginRecord);
        userModel.Source = dtoValue.Subscriber.LastLoginLocation;    // UpdateLastLoginInfo updates the LastLoginLocation member var

        // A null PasswordReset counts as no reset required.
        userModel.ResetPassword = dtoValue.Subscriber.PasswordReset.GetValueOrDefault(false);

        userModel.UserGUID = dtoValue.Subscriber.GUID;

        if (useCertificate)
            userModel.UserName = dtoValue.Subscriber.CertificateUserName;
        else
            userModel.UserName = dtoValue.Subscriber.UserName;

        userModel.CurrentState = GetCurrentState(dtoValue.Subscriber);

        userModel.EmailAddress = dtoValue.Subscriber.EmailAddress;
        userModel.FirstName = dtoValue.Subscriber.FirstName;
        userModel.LastName = dtoValue.Subscriber.LastName;
        userModel.UserSiteGUID = dtoValue.Subscriber.SiteGUID;
        userModel.UserOrgGUID = dtoValue.Subscriber.OrganizationGUID; // USE THE USER ORG TO DEFINE EFFECTIVE PRIVILEGE BINDING

        this.CmdLoadSubscriberAssoc.ResolvePrivileges(userModel, dtoValue.Subscriber);
    }

    /// <summary>
    /// Disabled is checked first, so a row that is both disabled and authorized is Revoked. A row
    /// with both flags null or false is New_User.
    /// </summary>
    private static Unique.DTO.Table.UserCertificate.UserStatus GetCurrentState(DTOBasic dto)
    {
        if (dto.Disabled.GetValueOrDefault())
            return Unique.DTO.Table.UserCertificate.UserStatus.Revoked;
        else if (dto.Authorized.GetValueOrDefault())
            return Unique.DTO.Table.UserCertificate.UserStatus.Authorized;
        else
            return Unique.DTO.Table.UserCertificate.UserStatus.New_User;
    }

    /// <summary>
    /// Searches the User_Name column; an empty name skips the query and counts as not found. When
    /// nothing is found, a new authorized subscriber is created only if auto-create is requested,
    /// the setting is on and the name is not empty; otherwise a blank pair is returned. A found
    /// subscriber gets its lookup row, which is inserted if absent.
    /// </summary>
    private SubscriberDTOUser LoadDTODataByWindowsUser(string userName, string password, bool checkAutoCreateIfMissing)
    {
        SubscriberDTOUser dtoValue = new SubscriberDTOUser();
        if (!string.IsNullOrEmpty(userName))
            dtoValue.Subscriber = this.CmdLoadByWindowsUserName.TryLoadFirst(userName);

        if (dtoValue.Subscriber == null)
        {
            if (checkAutoCreateIfMissing)
            {
                // CHECK SYSTEM SETTING FOR AUTO CREATE SUBSCRIBER
                bool autoCreate = this.GetAutoCreateSubscriberSetting();

                if (autoCreate && !String.IsNullOrEmpty(userName))
                {
                    this.CreateAuthorizedSubscriber(dtoValue, userName, password, false);
                    return dtoValue;
                }
            }

            // The blank pair has non-null rows, so callers can read its fields without null
            // checks; callers recognise it by its GUID.
            return this.ReturnBlankSubscriber();
        }

        dtoValue.Lookup = GetUserLookup(dtoValue.Subscriber, false);

        // SHOULD NOT BE NEEDED BUT IS HERE IN CASE THE STORED PROCEDURES FAIL TO INSERT THE USER LOOKUP RECORD
        if (dtoValue.Lookup == null)
        {
            dtoValue.Lookup = CreateUserLookupRecord(dtoValue.Subscriber, false);
        }

        return dtoValue;
    }

    /// <summary>
    /// The first non-empty field among EDIPI, certificate user name and serial number picks the
    /// search column. For example, a certificate with no EDIPI but a user name is searched by
    /// Certificate_User_Name, and one with none of the three is rejected.
    /// </summary>
    private SubscriberDTOUser LoadDTODataByCertificate(UserCertificateModel certModel, string relatedWindowsUserName)
    {
        // USE INDIVIDUAL CERT VALUES LIKE SERIAL NUMBER, USERNAME ETC INSTEAD OF JUST USING A BYTE COMPARISON FOR DATABASE SEARCHING
        if (!string.IsNullOrEmpty(certModel.EDIPI))
        {
            return this.LoadCertData(CmdLoadByCertEDIPI, certModel.EDIPI, certModel, relatedWindowsUserName);
        }
        else if (!string.IsNullOrEmpty(certModel.UserName))
        {
            return this.LoadCertData(CmdLoadByCertUserName, certModel.UserName, certModel, relatedWindowsUserName);
        }
        else if (!string.IsNullOrEmpty(certModel.SerialNumber))
        {
            return this.LoadCertData(CmdLoadByCertSerialNumber, certModel.SerialNumber, certModel, relatedWindowsUserName);
        }
        else
        {
            throw new ApplicationException("Certificate has no valid identification information.");
        }
    }

    /// <summary>
    /// Loads every subscriber whose search column equals fieldValue and keeps the one whose stored
    /// certificate bytes equal the presented ones; if several rows qualify, the last in the list
    /// wins.
    /// </summary>
    private SubscriberDTOUser LoadCertData(StandardLoadByRelatedString<DTOBasic> cmdLoadCert, string fieldValue, UserCertificateModel certModel, string relatedWindowsUserName)
    {
        SubscriberDTOUser dtoValue = new SubscriberDTOUser();

        // loop through the subscribers and compare the certificates to find the match.
        // huge performance hit unless we can find a better way

        List<DTOBasic> SubscriberLoadAll = cmdLoadCert.LoadAll(fieldValue);
        foreach (DTOBasic subscriberDTO in SubscriberLoadAll)
        {
            if (this.BytesMatch(subscriberDTO.CertificateBytes, certModel.CertificateBytes))
            {
                dtoValue.Subscriber = subscriberDTO;
            }
            else if (cmdLoadCert.SearchStringFieldName == "Certificate_EDIPI")
            {
                // CERTIFICATE EXPIRATION.  NEW CERTIFICATE ISSUED.  UPDATE THE EXISTING USER RECORD EVEN THOUGH
                // THE NEW CERTIFICATE SERIAL NUMBER DOES NOT MATCH.  ONLY THE EDIPI SHOULD REMAIN THE SAME

                // REPLACE THE CERTIFICATE BYTES AND OTHER PERTINENT CERTIFICATE INFO

                UpdateCertDTO(subscriberDTO, certModel);
                CmdUpdateSubscriber.Update(subscriberDTO);

                dtoValue.Subscriber = subscriberDTO;
                dtoValue.Lookup = GetUserLookup(subscriberDTO, true);
                UpdateLookupDTO(subscriberDTO, dtoValue.Lookup, true);

                CmdUpdateLookup.Update(dtoValue.Lookup);
            }
        }

        // No certificate match: if a Windows name came with the request, that account is loaded
        // without auto-create. When it exists, the certificate is attached and saved, so later
        // logins match it by certificate.
        if (dtoValue.Subscriber == null && !string.IsNullOrEmpty(relatedWindowsUserName))
        {
            // upgrade the user to a certificate login
            dtoValue = this.LoadDTODataByWindowsUser(relatedWindowsUserName, string.Empty, false);

            // LoadDTODataByWindowsUser returns a blank record rather than null, so an empty GUID
            // is the not-found test here.
            if (dtoValue.Subscriber.GUID != Guid.Empty)
            {
                UpdateCertDTO(dtoValue.Subscriber, certModel);
                CmdUpdateSubscriber.Update(dtoValue.Subscriber);
            }
        }

        // USER DOES NOT EXIST. AUTO CREATE ONLY IF THE APPLICATION SETTING IS ENABLED
        if (dtoValue.Subscriber == null || dtoValue.Subscriber.GUID == Guid.Empty)
        {
            bool autoCreate = this.GetAutoCreateSubscriberSetting();
            if (autoCreate)
            {
                this.CreateAuthorizedSubscriber(certModel, dtoValue);
            }
        }

        // Reached only when auto-create is off and no row was found at all.
        if (dtoValue.Subscriber == null)
        {
            return this.ReturnBlankSubscriber();
        }

        // A row matched by certificate bytes has no lookup loaded yet; GetUserLookup loads it, or
        // inserts one in certificate form.
        if (dtoValue.Lookup == null)
        {
            dtoValue.Lookup = GetUserLookup(dtoValue.Subscriber, true);
        }
        return dtoValue;
    }

    /// <summary>
    /// Auto-create from a certificate copies its identifying fields, including the email even when
    /// it is empty; the lookup row is made in certificate form.
    /// </summary>
    private void CreateAuthorizedSubscriber(UserCertificateModel certModel, SubscriberDTOUser dtoValue)
    {
        dtoValue.Subscriber = CmdInsertSubscriber.NewDTO();
        dtoValue.Subscriber.CertificateBytes = certModel.CertificateBytes;
        dtoValue.Subscriber.CertificateEDIPI = certModel.EDIPI;
        dtoValue.Subscriber.CertificateSerialNumber = certModel.SerialNumber;
        dtoValue.Subscriber.CertificateUserName = certModel.UserName;
        dtoValue.Subscriber.EmailAddress = certModel.EmailAddress;

        this.CreateAuthorizedSubscriber_FinishCommon(dtoValue, true);
    }

    /// <summary>
    /// Auto-create for a name login. The password is encrypted with the user name, matching the
    /// decrypt in the password Load. An empty password leaves none stored, so the lookup row gets
    /// the Windows login type.
    /// </summary>
    private void CreateAuthorizedSubscriber(SubscriberDTOUser dtoValue, string userName, string password, bool isCertificate)
    {
        dtoValue.Subscriber = CmdInsertSubscriber.NewDTO();
        dtoValue.Subscriber.UserName = userName;

        if (!String.IsNullOrEmpty(password))
        {
            Encrypt encrypter = new Encrypt();
            dtoValue.Subscriber.Password = encrypter.EncryptText(password, userName);
        }

        this.CreateAuthorizedSubscriber_FinishCommon(dtoValue, isCertificate);
    }

    /// <summary>
    /// Fills the fields every new subscriber shares: a fresh GUID, authorized, enabled, and a first
    /// login of now. The subscriber row is inserted before the lookup row, which copies its GUID,
    /// and before the default menu privileges, which are keyed by that GUID. The settings command
    /// is disposed before any of these writes.
    /// </summary>
    private void CreateAuthorizedSubscriber_FinishCommon(SubscriberDTOUser dtoValue, bool isCertificate)
    {
        using (Unique.Framework.GUIDSetting.Data.LoadByKey cmdLoadSetting = new Unique.Framework.GUIDSetting.Data.LoadByKey())
        {
            dtoValue.Subscriber.GUID = Guid.NewGuid();
            dtoValue.Subscriber.Authorized = true;
            dtoValue.Subscriber.ProfileGUID = this.LoadDefaultSubscriberProfile(cmdLoadSetting);

            dtoValue.Subscriber.DateAdded = DateTime.Now;
            dtoValue.Subscriber.Disabled = false;
            dtoValue.Subscriber.IsPortalAdministrator = false;
            dtoValue.Subscriber.LastLoginDate = System.DateTime.Now;
            dtoValue.Subscriber.LastLoginLocation = ClientLocationInfo.GetLocation();
            dtoValue.Subscriber.SiteGUID = this.LoadFirstOrDefaultSubscriberSite(cmdLoadSetting);
        }
        CmdInsertSubscriber.Insert(dtoValue.Subscriber);

        dtoValue.Lookup = CreateUserLookupRecord(dtoValue.Subscriber, isCertificate);

        // SET DEFAULT MENU PRIVILEGES
        CreateNewSubscriberMenuPrivs.DoCreateDefault(dtoValue.Subscriber.GUID);
    }

    /// <summary>
    /// The setting comes back as a nullable Guid and is stored on the subscriber unchanged.
    /// </summary>
    private Guid? LoadDefaultSubscriberProfile(LoadByKey cmdLoadSetting)
    {
        return cmdLoadSetting.LoadSettingValue("DefaultSubscriberProfile");
    }

    /// <summary>
    /// Prefers the DefaultSubscriberSite setting; without it, falls back to the first site the
    /// criteria loader returns.
    /// </summary>
    private Guid LoadFirstOrDefaultSubscriberSite(LoadByKey cmdLoadSetting)
    {
        Guid? siteGuid = cmdLoadSetting.LoadSettingValue("DefaultSubscriberSite");
        if (!siteGuid.HasValue)
        {
            using (StandardLoadByCriteria<Unique.DTO.Table.Site.DTOBasic> cmdLoad = new StandardLoadByCriteria<Unique.DTO.Table.Site.DTOBasic>())
            {
                Unique.DTO.Table.Site.DTOBasic dtoSite = cmdLoad.ForceLoadFirst();

                return dtoSite.GUID;
            }
        }
        return siteGuid.Value;
    }

    private SubscriberDTOUser ReturnBlankSubscriber()
    {
        SubscriberDTOUser dtoValue = new SubscriberDTOUser();
        dtoValue.Subscriber = new DTOBasic();
        dtoValue.Lookup = new Unique.DTO.Table.UserLookup.DTOBasic();
        return dtoValue;
    }

    /// <summary>
    /// Compares lengths first, then each byte in order. For example, arrays of 3 and 4 bytes fail
    /// at once, and two 4-byte arrays that differ only in the last byte fail on the fourth step.
    /// </summary>
    private bool BytesMatch(byte[] firstGroup, byte[] secondGroup)
    {
        if (firstGroup.Length != secondGroup.Length)
            return false;

        for (int i = 0; i < firstGroup.Length; i++)
        {
            if (firstGroup[i] != secondGroup[i])
                return false;
        }
        return true;
    }

    /// <summary>
    /// The lookup row shares the subscriber's GUID. A missing row is inserted in certificate or
    /// name form, according to useCertificate.
    /// </summary>
    private Unique.DTO.Table.UserLookup.DTOBasic GetUserLookup(DTOBasic dtoCert, bool useCertificate)
    {
        Unique.DTO.Table.UserLookup.DTOBasic dtoLookup = CmdLoadLookup.TryLoadDataByGuid(dtoCert.GUID);
        if (dtoLookup == null)
        {
            dtoLookup = CreateUserLookupRecord(dtoCert, useCertificate);
        }

        return dtoLookup;
    }

    /// <summary>
    /// A new subscriber starts enabled but not authorized, so GetCurrentState would report it as
    /// New_User.
    /// </summary>
    private DTOBasic CreateSubscriberMainDTO()
    {
        DTOBasic dtoCert = CmdInsertSubscriber.NewDTO();
        dtoCert.GUID = Guid.NewGuid();
        dtoCert.Disabled = false;
        dtoCert.Authorized = false;

        return dtoCert;
    }

    private DTOBasic CreateSubscriberMainRecord(UserCertificateModel certModel)
    {
        DTOBasic dtoCert = CreateSubscriberMainDTO();
        this.UpdateCertDTO(dtoCert, certModel);

        CmdInsertSubscriber.Insert(dtoCert);
        return dtoCert;
    }

    private DTOBasic CreateSubscriberMainRecord(string userName)
    {
        DTOBasic dtoCert = CreateSubscriberMainDTO();
        dtoCert.UserName = userName;

        CmdInsertSubscriber.Insert(dtoCert);
        return dtoCert;
    }

    /// <summary>
    /// The email is replaced only when the certificate carries one, so a stored address survives a
    /// certificate without an email.
    /// </summary>
    private void UpdateCertDTO(DTOBasic dtoCert, UserCertificateModel certModel)
    {
        dtoCert.CertificateBytes = certModel.CertificateBytes;
        dtoCert.CertificateEDIPI = certModel.EDIPI;
        if (!String.IsNullOrEmpty(certModel.EmailAddress))
        {
            dtoCert.EmailAddress = certModel.EmailAddress;
        }
        dtoCert.CertificateSerialNumber = certModel.SerialNumber;
        dtoCert.CertificateUserName = certModel.UserName;
    }

    /// <summary>
    /// Changes only the in-memory row; UpdateLastLoginInfo decides whether it is saved.
    /// </summary>
    private void UpdateCertDTOLoginInfo(DTOBasic dtoCert)
    {
        dtoCert.LastLoginDate = System.DateTime.Now;
        dtoCert.LastLoginLocation = ClientLocationInfo.GetLocation();
    }

    private Unique.DTO.Table.UserLookup.DTOBasic CreateUserLookupRecord(DTOBasic dtoSubscriber, bool useCertificate)
    {
        Unique.DTO.Table.UserLookup.DTOBasic dtoLookup = CmdInsertLookup.NewDTO();

        dtoLookup.GUID = dtoSubscriber.GUID;
        UpdateLookupDTO(dtoSubscriber, dtoLookup, useCertificate);
        CmdInsertLookup.Insert(dtoLookup);

        return dtoLookup;
    }

    /// <summary>
    /// Certificate form copies the certificate fields and sets the Certificate login type. Name
    /// form picks Forms when a password is stored and Windows when none is, and puts a one-byte
    /// array in place of certificate bytes.
    /// </summary>
    private void UpdateLookupDTO(DTOBasic dtoSubscriber, Unique.DTO.Table.UserLookup.DTOBasic dtoLookup, bool useCertificate)
    {
        if (useCertificate)
        {
            dtoLookup.UserName = dtoSubscriber.CertificateUserName;
            dtoLookup.CertificateSerialNumber = dtoSubscriber.CertificateSerialNumber;
            dtoLookup.CertificateEDIPI = dtoSubscriber.CertificateEDIPI;
            dtoLookup.CertificateBytes = dtoSubscriber.CertificateBytes;
            dtoLookup.LoginType = (int)Unique.DTO.Table.UserLookup.LoginType.Certificate;
        }
        else
        {
            dtoLookup.UserName = dtoSubscriber.UserName;
            if (String.IsNullOrEmpty(dtoSubscriber.Password))
            {
                dtoLookup.LoginType = (int)Unique.DTO.Table.UserLookup.LoginType.Windows;
            }
            else
            {
                dtoLookup.LoginType = (int)Unique.DTO.Table.UserLookup.LoginType.Forms;
            }
            dtoLookup.CertificateBytes = new byte[1];
        }

        dtoLookup.EmailAddress = dtoSubscriber.EmailAddress;
        dtoLookup.UserType = (int)Unique.DTO.Table.UserLookup.UserType.Subscriber;
    }

    /// <summary>
    /// The in-memory row is stamped in every case, even a blank one, so the caller can read the new
    /// location. Only a real row with updateLastLoginRecord set is written back.
    /// </summary>
    private void UpdateLastLoginInfo(SubscriberDTOUser dto, bool updateLastLoginRecord)
    {
        this.UpdateCertDTOLoginInfo(dto.Subscriber);

        if (dto.Subscriber.GUID == Guid.Empty || !updateLastLoginRecord)
            return;

        CmdUpdateSubscriber.Update(dto.Subscriber);
    }

    /// <summary>
    /// The column names set here decide how each loader searches. LoadCertData compares against
    /// "Certificate_EDIPI" to enable certificate renewal, so that name must stay in step with the
    /// check there.
    /// </summary>
    private void InitCommands()
    {
        this.CmdLoadSubscriberAssoc = new LoadSubscriberDirectProfile();
        CmdInsertSubscriber = new StandardInsert<DTOBasic>();
        CmdUpdateSubscriber = new StandardUpdate<DTOBasic>();
        CmdInsertLookup = new StandardInsert<Unique.DTO.Table.UserLookup.DTOBasic>();
        CmdUpdateLookup = new StandardUpdate<Unique.DTO.Table.UserLookup.DTOBasic>();
        CmdLoadLookup = new StandardLoadSingle<Unique.DTO.Table.UserLookup.DTOBasic>();

        CmdLoadByWindowsUserName = new StandardLoadByRelatedString<DTOBasic>();
        CmdLoadByWindowsUserName.SearchStringFieldName = "User_Name";

        CmdLoadByCertEDIPI = new StandardLoadByRelatedString<DTOBasic>();
        CmdLoadByCertEDIPI.SearchStringFieldName = "Certificate_EDIPI";

        CmdLoadByCertUserName = new StandardLoadByRelatedString<DTOBasic>();
        CmdLoadByCertUserName.SearchStringFieldName = "Certificate_User_Name";

        CmdLoadByCertSerialNumber = new StandardLoadByRelatedString<DTOBasic>();
        CmdLoadByCertSerialNumber.SearchStringFieldName = "Certificate_Serial_Number";
    }

    /// <summary>
    /// Disposes and clears each command; DoDispose calls it when the loader is disposed.
    /// </summary>
    private void DisposeCommands()
    {
        ObjectHelper.DisposeExistingObject(this.CmdLoadSubscriberAssoc);
        this.CmdLoadSubscriberAssoc = null;

        ObjectHelper.DisposeExistingObject(this.CmdInsertSubscriber);
        this.CmdInsertSubscriber = null;
        ObjectHelper.DisposeExistingObject(this.CmdUpdateSubscriber);
        this.CmdUpdateSubscriber = null;
        ObjectHelper.DisposeExistingObject(this.CmdInsertLookup);
        this.CmdInsertLookup = null;
        ObjectHelper.DisposeExistingObject(this.CmdUpdateLookup);
        this.CmdUpdateLookup = null;
        ObjectHelper.DisposeExistingObject(this.CmdLoadLookup);
        this.CmdLoadLookup = null;

        ObjectHelper.DisposeExistingObject(this.CmdLoadByWindowsUserName);
        this.CmdLoadByWindowsUserName = null;
        ObjectHelper.DisposeExistingObject(this.CmdLoadByCertEDIPI);
        this.CmdLoadByCertEDIPI = null;
        ObjectHelper.DisposeExistingObject(this.CmdLoadByCertUserName);
        this.CmdLoadByCertUserName = null;
        ObjectHelper.DisposeExistingObject(this.CmdLoadByCertSerialNumber);
        this.CmdLoadByCertSerialNumber = null;
    }

    protected override void DoDispose()
    {
        this.DisposeCommands();
    }
}
}
