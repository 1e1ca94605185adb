/*
 * Copies the SIP registrations reported by the Avaya Session Manager into local user and
 * registration records for every Avaya switch. DoAllAvayaSipSyncs loads the switches and, for each
 * one, builds a disposable AvayaSipSync whose DoSipSync fetches all registrations through
 * ApiCalls.GetRegistrationStatus. Each registration is handled user first: the matching
 * AvayaSipUser is updated or inserted, and its GUID and SIP handle are then used to insert or
 * update the AvayaRegistration row, which is also linked to a SetMain found by that handle. One
 * AvayaLookup per instance answers the lookups for existing users, registrations and SetMain rows,
 * and the counters gathered on the way are logged as a per-switch summary. Errors are caught and
 * logged per switch and per registration record, so processing moves on to the next one.
 */
using System;
using System.Collections.Generic;
using Unique.DTO.Table.ServiceManagerLogging;
using Unique.Framework.CESService;
using Unique.Framework.StandardSets.Sync.Avaya;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Avaya.models;
using Unique.SwitchAPI.Foundation.Switch;
using Unique.Utilities;

namespace Unique.SwitchAPI.Avaya
{
    /// <summary>
    /// A class for database syncing SIP registration data
    /// </summary>
    public class AvayaSipSync : IDisposable
    {
        #region Properties

        /// <summary>
        /// Switch
        /// </summary>
        private AvayaSwitchInstance _MySwitch { get; set; }

        /// <summary>
        /// Avaya Lookup object
        /// </summary>
        private AvayaLookup _Lookup { get; set; }

        #region Log Variables

        /// <summary>
        /// Registration counters, together with the user counters below, start at zero and are only
        /// incremented; they are reported once at the end of DoSipSync, so each instance's totals
        /// cover one switch.
        /// </summary>
        private int _RegRecordsInSync = 0;

        private int _RegRecordsAdded = 0;

        private int _RegRecordsUpdated = 0;

        /// <summary>
        /// User counters are incremented by SyncAvayaUserRecord and SyncExistingUserRecord, one
        /// count per registration processed, so a user seen in several registrations is counted
        /// several times.
        /// </summary>
        private int _UsersUpdated = 0;

        private int _UsersAdded = 0;

        private int _UsersInSync = 0;
        #endregion

        #endregion
        #region Constructor/Static

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="s">a connected and initialized avaya switch</param>
        public AvayaSipSync(AvayaSwitchInstance s)
        {
            _MySwitch = s;
            // The lookup is created here, but its SIP data is loaded in DoSipSync only after
            // registrations have actually been retrieved.
            _Lookup = new AvayaLookup(s, true);
        }

        /// <summary>
        /// Syncs avaya sip for all avaya switches
        /// </summary>
        /// <param name="ms"></param>
        public static void DoAllAvayaSipSyncs(ModelState ms)
        {
            // A model state carrying a "SwitchConnection" entry is rejected with
            // NotImplementedException before any switch is loaded.
            if (ms.HashTable.Contains("SwitchConnection"))
            {
                throw new NotImplementedException();
            }
            var switches = Unique.SwitchAPI.Foundation.Switch.SwitchDataManager<AvayaSwitchInstance>.DoGetSwitches(DTO.Table.Switch.SwitchType.Avaya, ms);
            foreach (var s in switches)
            {
                // Only the switch at index 0 of the returned list gets isFirst set on its log
                // helper; every other switch gets false.
                bool isFirst = switches.IndexOf(s) == 0;
                s.ServiceLogHelper = new ServiceLogHelper(ms, isFirst:isFirst);
                SyncSingleSwitch(s);
            }
        }

        private static void SyncSingleSwitch(AvayaSwitchInstance s)
        {
            // A new sync object per switch keeps the lookup and counters from carrying over
            // between switches; the using block disposes it even when the sync throws.
            using (AvayaSipSync sync = new AvayaSipSync(s))
            {
                try
                {
                    sync.DoSipSync();
                }
                catch (Exception exc)
                {
                    // Catching here keeps one failing switch from stopping the foreach in
                    // DoAllAvayaSipSyncs.
                    s.LogCESMessage("Error syncing registration information for switch: " + s.Name + " Details:" + exc.ToString(), NotificationLevel.Minimal);
                }
            }
        }

        #endregion

        /// <summary>
        /// Does the actual sync
        /// </summary>
        private void DoSipSync()
        {
            // Checked before calling GetRegistrationStatus, which throws when this returns false;
            // a missing or incomplete SMGR connection is therefore logged and skipped instead of
            // raising.
            if (!_MySwitch.SetConnectionForSystemManagerApi())
            {
                _MySwitch.LogCESMessage("SIP/Registration data will not be synced for Switch " + _MySwitch.Name + " because there is no SMGR connection configured. Please verify the switch connection to Session Manager and try again", NotificationLevel.Minimal);
                return;
            }
            _MySwitch.LogCESMessage("Beginning SIP Device sync for the " + _MySwitch.Name + " switch", NotificationLevel.Minimal);
            //Get Registrations
            var registrations = ApiCalls.GetRegistrationStatus(_MySwitch);
            var swichRegistration = registrations.Registration;

            if (swichRegistration != null)
            {
                // Lookup data must be loaded before syncing, since every user and registration
                // match below goes through _Lookup.
                _Lookup.LoadSipData();
                SyncRegistrationRecords(swichRegistration);
            }
            else
            {
                _MySwitch.LogCESMessage("There was no registration data retrieved from the Avaya.", NotificationLevel.Minimal);
            }
            _MySwitch.LogCESMessage(string.Format("SIP/Registration sync complete for: {0}\nRESULTS: {1} SIP Users Added, {2} SIP Users Updated, {3} SIP Users In Sync, ", _MySwitch.Name, _UsersAdded, _UsersUpdated, _UsersInSync) +
                string.Format("{0} SIP Registration Records Added, {1} SIP Registration Records Updated, {2} SIP Registration Records In Sync", _RegRecordsAdded, _RegRecordsUpdated, _RegRecordsInSync), NotificationLevel.Minimal);
        }

        private void SyncRegistrationRecords(List<Registration> switchRegs)
        {
            foreach (var reg in switchRegs)
            {
                try
                {
                    // The user is synced first because the registration record needs the user's
                    // GUID and SIP_Handle; if the registration step then throws, the user change
                    // has already been saved.
                    var user = (SyncAvayaUserRecord(reg));
                    SyncRegistrationRecords(reg, user);
                }
                catch (Exception exc)
                {
                    // The failure is logged with the record's values and the loop continues with
                    // the next registration.
                    _MySwitch.LogCESMessage("Error syncing registration record: " + exc.ToString() + "\nRecord:" + reg.GetValuesString, NotificationLevel.Minimal);
                }
            }
        }



        private void SyncRegistrationRecords(Registration sReg, AvayaSipUser au)
        {
            var URI = GetRegistrationIdFromRegistrationRecordLink(sReg.Link);
            // A link from which no registration id can be extracted causes the record to be
            // skipped entirely.
            if (URI == string.Empty) return;
            var existingReg = _Lookup.GetRegistrationRecord(au.SIP_Handle, null, URI);

            //If we already have data add or update it
            if (existingReg != null)
            {
                //Exists in both Switch and Avaya Database
                SyncExistingRegistrationRecord(sReg, URI, existingReg, au);
            }
            //Otherwise, only add if it's registered to prevent a bunch of useless data
            else if (sReg.IPAddress != null || sReg.PrimReg || sReg.SecReg)
            {
                //New registration record
                AddNewSipRegistration(sReg, au);
            }
        }

        /// <summary>
        /// Every stored field is compared with the switch value and overwritten on mismatch; Update
        /// runs at most once, and only when at least one field or the SetMain link changed.
        /// </summary>
        private void SyncExistingRegistrationRecord(Registration switchReg, string switchRegId, AvayaRegistration existingAr, AvayaSipUser updatedAu)
        {
            bool isDirty = false;
            if (!existingAr.RegistrationId.ValuesMatch(switchRegId)) { existingAr.RegistrationId = switchRegId; isDirty = true; }
            if (!existingAr.AST.ValuesMatch(switchReg.Ast)) { existingAr.AST = switchReg.Ast; isDirty = true; }
            if (!existingAr.AvayaUserGuid.ValuesMatch(updatedAu.GUID)) { existingAr.AvayaUserGuid = updatedAu.GUID; isDirty = true; }
            if (!existingAr.Device_Model.ValuesMatch(switchReg.DeviceModel)) { existingAr.Device_Model = switchReg.DeviceModel; isDirty = true; }
            if (!existingAr.Device_Type.ValuesMatch(switchReg.DeviceType)) { existingAr.Device_Type = switchReg.DeviceType; isDirty = true; }
            if (!existingAr.Device_Vendor.ValuesMatch(switchReg.DeviceVendor)) { existingAr.Device_Vendor = switchReg.DeviceVendor; isDirty = true; }
            if (!existingAr.IP_Address.ValuesMatch(switchReg.IPAddress)) { existingAr.IP_Address = switchReg.IPAddress; isDirty = true; }
            if (!existingAr.MAC_Address.ValuesMatch(switchReg.DeviceMac)) { existingAr.MAC_Address = switchReg.DeviceMac; isDirty = true; }
            if (!existingAr.Primary_Name.ValuesMatch(switchReg.PrimName)) { existingAr.Primary_Name = switchReg.PrimName; isDirty = true; }
            if (!existingAr.Primary_Registration.ValuesMatch(switchReg.PrimReg)) { existingAr.Primary_Registration = switchReg.PrimReg; isDirty = true; }
            if (!existingAr.Secondary_Name.ValuesMatch(switchReg.SecName)) { existingAr.Secondary_Name = switchReg.SecName; isDirty = true; }
            // The cast makes the stored value nullable so the same ValuesMatch comparison used for
            // the other fields applies here.
            if (!((bool?)existingAr.Secondary_Registration).ValuesMatch(switchReg.SecReg)) { existingAr.Secondary_Registration = switchReg.SecReg; isDirty = true; }
            if (!existingAr.Handle.ValuesMatch(switchReg.Handle)) { existingAr.Handle = switchReg.Handle; isDirty = true; }
            if (UpdateRegistrationWithForeignKeys(updatedAu.SIP_Handle, existingAr)) { isDirty = true; }
            if (isDirty)
            {
                existingAr.Update();
                _RegRecordsUpdated++;
            }
            else
            {
                _RegRecordsInSync++;
            }
        }

        private AvayaSipUser SyncAvayaUserRecord(Registration sReg)
        {
            var existingUser = _Lookup.GetAvayaUser(sReg);
            //If they already exist, update the information if not already up to date
            if (existingUser != null)
            {
                //Exists in both Switch and Avaya Database
                SyncExistingUserRecord(existingUser, sReg);
            }
            //Otherwise, create a new Avaya User
            else
            {
                // New users get a fresh GUID and take their SIP handle from the registration's
                // login, whereas SyncExistingUserRecord derives it from the registration's Handle.
                Guid newGuid = Guid.NewGuid();
                existingUser = new AvayaSipUser()
                {
                    GUID = newGuid,
                    AvayaUserId = sReg.ID,
                    Login_Name = sReg.Login,
                    First_Name = sReg.FirstName,
                    Last_Name = sReg.LastName,
                    SwitchGUID = _MySwitch.Guid,
                    SIP_Handle = AvayaStatic.GetDnFromHandle(sReg.Login)
                };
                existingUser.Insert();
                // The inserted user is added to the lookup's cache right after Insert, as updated
                // users are in SyncExistingUserRecord.
                _Lookup.AddUserToCache(existingUser);
                _UsersAdded++;
            }
            return existingUser;
        }

        private AvayaRegistration AddNewSipRegistration(Registration sReg, AvayaSipUser avayaSipUser)
        {
            // The id is extracted again from the link; an empty id returns null without inserting
            // anything.
            var URI = GetRegistrationIdFromRegistrationRecordLink(sReg.Link);
            if (URI == string.Empty)
            {
                return null;
            }
            _MySwitch.LogDetailCES("Adding new registration record: " + sReg.GetValuesString);
            var newAr = new AvayaRegistration()
            {
                GUID = Guid.NewGuid(),
                RegistrationId = URI,
                AST = sReg.Ast,
                AvayaUserGuid = avayaSipUser.GUID,
                Device_Model = sReg.DeviceModel,
                Device_Type = sReg.DeviceType,
                Device_Vendor = sReg.DeviceVendor,
                IP_Address = sReg.IPAddress,
                MAC_Address = sReg.DeviceMac,
                Primary_Name = sReg.PrimName,
                Primary_Registration = sReg.PrimReg,
                Secondary_Name = sReg.SecName,
                Secondary_Registration = sReg.SecReg,
                Handle = sReg.Handle
            };
            // The SetMain link is set before Insert so it is saved in the same write; the returned
            // dirty flag is not needed for a new row.
            UpdateRegistrationWithForeignKeys(avayaSipUser.SIP_Handle, newAr);
            newAr.Insert();
            _RegRecordsAdded++;
            return newAr;
        }

        /// <summary>
        /// Finds the SetMain for the given handle; if none is found, the existing SetMainGuid is
        /// left as it is and false is returned, so an earlier link is never cleared here.
        /// </summary>
        private bool UpdateRegistrationWithForeignKeys(string dn, AvayaRegistration regRec)
        {
            bool isDirty = false;
            SetMain setMain = _Lookup.GetSetMainFromDn(dn);
            if (setMain != null)
            {
                if (!regRec.SetMainGuid.ValuesMatch(setMain.GUID))
                {
                    regRec.SetMainGuid = setMain.GUID;
                    isDirty = true;
                }
            }
            return isDirty;
        }
        private string GetRegistrationIdFromRegistrationRecordLink(Link Url)
        {
            try
            {
                // The greedy prefix means the id is whatever follows the last
                // "/ASM/ws/registrations/" segment; for example "x/ASM/ws/registrations/42" yields
                // "42".
                string expr = @".+/ASM/ws/registrations/(?<id>.+)";
                var match = System.Text.RegularExpressions.Regex.Match(Url.Href, expr);
                var group = match.Groups["id"];
                // When the pattern does not match, the group's Value is an empty string, so
                // callers see the same result as in the exception case.
                return group.Value;
            }
            catch (Exception)
            {
                // A null link or null Href ends up here, and callers treat the empty result as
                // "skip this record".
                return String.Empty;
            }
        }
        private AvayaSipUser SyncExistingUserRecord(AvayaSipUser currentUserDto, Registration switchRec)
        {
            //Will be set to true if switch data doesn't match saved data
            bool hasChanges = false;
            // Plain string inequality is used here, so a difference in case alone counts as a
            // change.
            if (currentUserDto.Last_Name != switchRec.LastName)
            {
                currentUserDto.Last_Name = switchRec.LastName;
                hasChanges = true;
            }
            if (currentUserDto.First_Name != switchRec.FirstName)
            {
                currentUserDto.First_Name = switchRec.FirstName;
                hasChanges = true;
            }
            if (currentUserDto.AvayaUserId != switchRec.ID)
            {
                currentUserDto.AvayaUserId = switchRec.ID;
                hasChanges = true;
            }
            // A blank handle on the switch record leaves the stored SIP handle unchanged instead
            // of clearing it.
            if (!String.IsNullOrEmpty(switchRec.Handle))
            {
                var dn = AvayaStatic.GetDnFromHandle(switchRec.Handle);
                if (currentUserDto.SIP_Handle != dn)
                {
                    currentUserDto.SIP_Handle = dn;
                    hasChanges = true;
                }
            }
            if (hasChanges)
            {
                currentUserDto.Update();
                // The updated user is re-cached so the lookup holds the current values for the
                // rest of the run.
                _Lookup.AddUserToCache(currentUserDto);
                _UsersUpdated++;
            }
            else
            {
                _UsersInSync++;
            }
            return currentUserDto;
        }

        public void Dispose()
        {
            // Only the lookup reference is dropped; after Dispose any further sync on this
            // instance would reach a null _Lookup.
            _Lookup = null;
        }
    }
}
