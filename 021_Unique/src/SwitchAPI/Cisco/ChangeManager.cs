/*
 * Decides, for one switch, whether a sync can run on changes only. It reads the switch's
 * change-queue information through the AXL proxy, checks it against the queue row stored for that
 * switch, and loads the change sets that follow the stored next-start id. Initialize must run
 * first: it sets _Changes, where null means every record is synced, and it loads the always-sync
 * list. During the sync, ShouldSyncRecord filters records and UpdateQueueInfoOnRecordFailure marks
 * failures. Afterwards, UpdateQueueInfoForChanges replaces the stored queue row with the one
 * captured at load, rolled back to the old next-start id if any record failed. Always-sync rows
 * carry individual records into later runs and are deleted on success when flagged.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Unique.DTO.Table;
using Unique.Framework.Generic;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Cisco.APIProxy;
using Unique.SwitchAPI.Cisco.DataTransfer;
using Unique.Utilities;

namespace Unique.SwitchAPI.Cisco
{
    public class ChangeManager
    {        
        public ChangeManager(SwitchInstance mySwitch)
        {
            _MySwitch = mySwitch;
        }
        
        /// <summary>
        /// The switch supplies the AXL proxy, the logging calls, the sync settings and the Guid
        /// that keys every database row read or written here.
        /// </summary>
        private SwitchInstance _MySwitch { get; set; }

        /// <summary>
        /// Starts true and becomes false only when the switch returns no queue information; while
        /// false, UpdateQueueInfoForChanges and UpdateQueueInfoOnRecordFailure do nothing.
        /// </summary>
        private bool _SaveQueueInformationAfterSync = true;
        /// <summary>
        /// Null whenever a check in LoadCiscoChanges fails, sync-by-changes is off, or the caller
        /// is not a changes-only service; otherwise it holds the changes since the stored
        /// next-start id.
        /// </summary>
        private CiscoChangedSets _Changes { get; set; }
        /// <summary>
        /// Takes the stored next-start id during LoadCiscoChanges and is written in place of the
        /// switch's id when a record fails, so the next run starts from the same change again.
        /// </summary>
        private string _NextStartIdOnErrorRollback = "0";
        
        /// <summary>
        /// These three flags record why the stored queue row could not be used;
        /// StoredQueueInfoDiscrepanciesFound and UpdateStoredQueueInfoWhenOutOfSync both read them.
        /// </summary>
        private bool _QueueInfoDoesntMatch = false;
        private bool _CairsTooFarOutOfSync = false;
        private bool _MissingQueueData = false;
        /// <summary>
        /// Set only through UpdateQueueInfoOnRecordFailure while a changes-only sync is running.
        /// </summary>
        private bool _AtLeastOneRecordFailedToSync = false;
        /// <summary>
        /// Built from the switch's current queue values and saved after the sync. It takes the
        /// stored row's GUID when one exists, so the save replaces that row.
        /// </summary>
        private CiscoDataChange _QueueInfoToBeSavedAfterSyncDto { get; set; }

        /// <summary>
        /// Must be called before the other members; _AlwaysSyncCucmGuids stays null until
        /// LoadAlwaysSyncGuids runs.
        /// </summary>
        internal void Initialize(bool changesOnlyService)
        {            
            LoadCiscoChanges(changesOnlyService);
            LoadAlwaysSyncGuids();
        }

        /// <summary>
        /// A chain of checks where each early return leaves _Changes null. The switch's queue info
        /// has to exist before the DTO is built. The stored row's GUID and next-start id are
        /// captured before the comparison, so even a failed comparison still overwrites the same
        /// row and keeps a rollback id.
        /// </summary>
        private void LoadCiscoChanges(bool changesOnlyService)
        {   
            ListChangeQueue ciscoQueueInfo = _MySwitch.AXLProxy.ListChangeGetQueueInformationOnly(null);
            if (VerifyCiscoQueueInformationAndVersion(ciscoQueueInfo) == false)
            {
                _Changes = null;
                return;
            }
            _QueueInfoToBeSavedAfterSyncDto = new CiscoDataChange
            {
                GUID = Guid.NewGuid(),
                SwitchGuid = _MySwitch.Guid,
                Queue_Id = ciscoQueueInfo.queueId,
                First_Change_Id = ciscoQueueInfo.firstChangeId,
                Last_Change_Id = ciscoQueueInfo.lastChangeId,
                Next_Start_Change_Id = ciscoQueueInfo.nextStartChangeId,
                Last_Update_Date = DateTime.Now
            };
            CiscoDataChange storedQueueInfo = GetAndVerifyStoredQueueInformation();
            if (storedQueueInfo == null)
            {
                _Changes = null;
                return;
            }
            // Reusing the stored GUID lets UpdateQueueInfoForChanges find and delete the existing
            // row before saving the new one.
            _QueueInfoToBeSavedAfterSyncDto.GUID = storedQueueInfo.GUID;
            _NextStartIdOnErrorRollback = storedQueueInfo.Next_Start_Change_Id;
            if (VerfiyStoredQInfoAgainstCiscoQInfo(storedQueueInfo, ciscoQueueInfo) == false)
            {
                _Changes = null;
                return;
            }
            // This path and the next leave _SaveQueueInformationAfterSync true, so the current
            // queue info is stored after a full sync and a later changes-only run can start from
            // it.
            if (_MySwitch.SyncByChanges == false)
            {
                _MySwitch.LogCESMessage(_MySwitch.Name + ": 'Sync changes only' setting in Switch record is set to false.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                _SaveQueueInformationAfterSync = true;
                _Changes = null;
                return;
            }
            if (changesOnlyService == false)
            {
                _MySwitch.LogCESMessage(_MySwitch.Name + ": Loaded changes queue information for storing afterwards.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                _SaveQueueInformationAfterSync = true;
                _Changes = null;
                return;
            }
            // Changes are read from the stored next-start id, not from the switch's own next-start
            // id.
            CiscoChangedSets ciscoResult = GetCiscoChangesFromQueueInformation(ciscoQueueInfo.queueId, storedQueueInfo);
            _MySwitch.LogCESMessage(_MySwitch.Name + ": Syncing changes only from the last time the sync ran.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
            _Changes = ciscoResult;
        }

        /// <summary>
        /// An empty Guid is ignored, so no always-sync row is written for it.
        /// </summary>
        internal void IncludeCucmGuidInAlwaysSyncList(Guid cucmGuid, ref StringBuilder errorMsg)
        {
            if (cucmGuid == Guid.Empty) return;
            AddToAlwaysSync(cucmGuid, ref errorMsg);
        }

        /// <summary>
        /// A null record is ignored; otherwise its CucmGuid goes through the same path as the Guid
        /// overload.
        /// </summary>
        internal void IncludeCucmGuidInAlwaysSyncList(CompletePhoneRecord switchRecord, ref StringBuilder errorMsg)
        {
            if (switchRecord == null) return;
            AddToAlwaysSync(switchRecord.CucmGuid, ref errorMsg);
        }

        private void AddToAlwaysSync(Guid cucmGuid, ref StringBuilder errorMsg)
        {
            // Skips the Guid when the list was never loaded or already holds it. The new row is
            // saved only to the database and not added to the in-memory list, so it takes effect
            // when the list is next loaded.
            if (_AlwaysSyncCucmGuids == null || _AlwaysSyncCucmGuids.Exists(a => a.CucmGuid == cucmGuid)) return;
            CiscoAlwaysSync alwayCucmGuid = new CiscoAlwaysSync
            {
               GUID = Guid.NewGuid(),
               CucmGuid = cucmGuid,
               SwitchGuid = _MySwitch.Guid,
               DeleteOnSyncSuccess = true
            };
            // New rows are flagged DeleteOnSyncSuccess, so RemoveFromAlwaysSyncIfNecessary removes
            // them after the record syncs.
            TrySaveAlwaysSync(alwayCucmGuid, ref errorMsg);
        }

        /// <summary>
        /// A failed save does not throw; the exception text is appended to errorMsg and the caller
        /// carries on.
        /// </summary>
        private void TrySaveAlwaysSync(CiscoAlwaysSync alwaysSyncDto, ref StringBuilder errorMsg)
        {
            try
            {
                alwaysSyncDto.Save();
            }
            catch (Exception e)
            {
                errorMsg.AppendLine("Error trying to save to AlwaysSyncTable.  There is a chance this record will not be synced next time.  Please contact Brightline Telecom Group for additional help. Save details: " + e.ToString());
            }            
        }

        /// <summary>
        /// Deletes the database row only when it is flagged DeleteOnSyncSuccess; the in-memory list
        /// keeps the entry for the rest of the run.
        /// </summary>
        internal void RemoveFromAlwaysSyncIfNecessary(Guid cucmGuid)
        {
            if (_AlwaysSyncCucmGuids == null || cucmGuid == Guid.Empty) return;
            CiscoAlwaysSync alwaysGuid = _AlwaysSyncCucmGuids.FirstOrDefault(a => a.CucmGuid == cucmGuid);
            if (alwaysGuid != null)
            {
                if (alwaysGuid.DeleteOnSyncSuccess)
                {
                    alwaysGuid.Delete();
                }
            }
        }

        private CiscoChangedSets GetCiscoChangesFromQueueInformation(string queueId, CiscoDataChange storedQueueInfo)
        {
            // The trailing null matches the null passed for the queue-information call in
            // LoadCiscoChanges.
            CiscoChangedSets ciscoResults = CiscoChangedSets.GetChangedRecordsByQueueId(_MySwitch, queueId, storedQueueInfo.Next_Start_Change_Id, null);
            _MySwitch.LogCESMessage(string.Format("{0} Existing Queue Info: QueueId - {1}, FirstChangeId - {2}, LastChangeId - {3}, NextChangeId (currently executing): {4}, Last Updated: {5}",
                                      _MySwitch.Name,
                                      storedQueueInfo.Queue_Id, 
                                      storedQueueInfo.First_Change_Id, 
                                      storedQueueInfo.Last_Change_Id, 
                                      storedQueueInfo.Next_Start_Change_Id,                                     
                                      storedQueueInfo.Last_Update_Date),  Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
            return ciscoResults;
        }
        
        private bool VerifyCiscoQueueInformationAndVersion(ListChangeQueue ciscoQueueInfo)
        {
            // A null result is treated as a CUCM version without change-queue support, and it
            // turns off saving queue information after the sync.
            if (ciscoQueueInfo == null)
            {
                _SaveQueueInformationAfterSync = false;
                _MySwitch.LogCESMessage("Version of CUCM does not support syncing by changes only.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                return false;
            }
            else
            {
                _SaveQueueInformationAfterSync = true;
                _MySwitch.LogCESMessage(_MySwitch.Name + " Switch Queue Info: QueueId - " + ciscoQueueInfo.queueId + ", FirstChangeId - " + ciscoQueueInfo.firstChangeId + ", LastChangeId - " + ciscoQueueInfo.lastChangeId + ", NextChangeId: " + ciscoQueueInfo.nextStartChangeId, Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                return true;
            }
        }

        /// <summary>
        /// Performs two checks. Queue ids are compared after trimming and upper-casing, so " abc "
        /// matches "ABC". Then, if the stored next-start id is below the switch's first change id,
        /// for example 150 against 200, the changes this side needs are gone from the switch's
        /// cache. If either id is not an integer, the second check passes.
        /// </summary>
        private bool VerfiyStoredQInfoAgainstCiscoQInfo(CiscoDataChange storedQueueInfo, ListChangeQueue ciscoQueueInfo)
        {
            if (storedQueueInfo.Queue_Id.Trim().ToUpper() != ciscoQueueInfo.queueId.Trim().ToUpper())
            {
                _NextStartIdOnErrorRollback = "0";
                _QueueInfoDoesntMatch = true;

                _MySwitch.LogCESMessage(_MySwitch.Name + ": The stored Queue Id and the Queue Id returned by the Cisco do not match.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                _MySwitch.LogCESMessage(string.Format("{0}: Stored Queue Info: QueueId - {1}, FirstChangeId - {2}, LastChangeId - {3}, NextChangeId (currently executing): {4}, Last Updated: {5}",
                                                      _MySwitch.Name,
                                                      storedQueueInfo.Queue_Id,
                                                      storedQueueInfo.First_Change_Id,
                                                      storedQueueInfo.Last_Change_Id,
                                                      storedQueueInfo.Next_Start_Change_Id,
                                                      storedQueueInfo.Last_Update_Date), Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                return false;
            }
            
            int nextStartId, firstChangeId;
            if (Int32.TryParse(storedQueueInfo.Next_Start_Change_Id, out nextStartId) == true
                && Int32.TryParse(ciscoQueueInfo.firstChangeId, out firstChangeId) == true
                && nextStartId < firstChangeId)
            {
                _CairsTooFarOutOfSync = true;
                _MySwitch.LogCESMessage(_MySwitch.Name + ": The changes needed by Cairs are no longer in the Cisco change data cache.  Updating Cairs Queue info and skipping this sync.  Changes only sync will resume next sync. A full sync is needed to capture possibly missed data.  To prevent this in the future, run the Changes Only CUCM sync on a more frequent basis.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                return false;
            }
            return true;            
        }

        /// <summary>
        /// A missing row sets _MissingQueueData. A next-start id below 1, such as "0", deletes the
        /// stored row. Either case returns null, so LoadCiscoChanges leaves _Changes null. A
        /// next-start id that is not a number passes through unchanged.
        /// </summary>
        private CiscoDataChange GetAndVerifyStoredQueueInformation()
        {
            CiscoDataChange storedQueueInfo = RecoveryManager.Execute(() => CairsSqlServerDB.Record<CiscoDataChange>.FirstOrDefault("WHERE SwitchGuid = @0", _MySwitch.Guid), _MySwitch.ServiceLogHelper);
            bool deleteAndReturn = false;

            if (storedQueueInfo == null)
            {
                _MySwitch.LogCESMessage(_MySwitch.Name + ": There is no stored queue information for this switch. Updating with switches current data.  Skipping this sync.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                deleteAndReturn = true;
                _MissingQueueData = true;
            }
            else
            {
                int nextStartId;
                if (Int32.TryParse(storedQueueInfo.Next_Start_Change_Id, out nextStartId) == true && nextStartId < 1)
                {
                    _MySwitch.LogCESMessage(_MySwitch.Name + ": Running full switch sync because the start change id saved = 0.  This could be from a failed record during the last sync.  Provided there are no errors during this sync, subsequent syncs will sync by changes only.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal);
                    deleteAndReturn = true;
                }
            }
            
            if (deleteAndReturn == true)
            {
                if (storedQueueInfo != null)
                {
                    storedQueueInfo.Delete();
                }
                return null;
            }
            return storedQueueInfo;
        }

        /// <summary>
        /// True only when there is something to sync and the stored queue row agrees with the
        /// switch.
        /// </summary>
        internal bool ShouldRunSync()
        {
            if (ChangesFound() == false) return false;            
            if (StoredQueueInfoDiscrepanciesFound() == true) return false;
            return true;
        }

        internal bool StoredQueueInfoDiscrepanciesFound()
        {
            if (_CairsTooFarOutOfSync == true || _QueueInfoDoesntMatch == true || _MissingQueueData == true)
            {
                return true;
            }
            return false;
        }

        internal bool ChangesFound()
        {
            if (_Changes == null ) return false;
            // With zero changes the result is still true if any always-sync entries exist for this
            // switch.
            if (_Changes.TotalChanges == 0 && _AlwaysSyncCucmGuids.Count < 1)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// A null record throws. With _Changes null every record is synced. Otherwise a record is
        /// synced when its CUCM Guid is new or updated, when its gateway changed, or when the
        /// record is on the always-sync list.
        /// </summary>
        internal bool ShouldSyncRecord(SwitchPhoneListQueryRecord record)
        {
            if (record == null)
            {
                throw new Exception("No switch lines on record from switch.  Contact BTG for assistance with this record.");
            }

            if (_Changes == null) return true;            

            Guid cucmGuid = record.CUCMGuid;
            
            if (_Changes.IsUpdatedRecord(cucmGuid) || _Changes.IsNewRecord(cucmGuid))
            {
                return true;
            } 

            // A missing gateway id becomes Guid.Empty through GetValueOrDefault, which skips the
            // gateway test.
            if (record.GatewayId.GetValueOrDefault() != Guid.Empty && _Changes.IsGatewayChange(record.GatewayId.Value))
            {
                return true;
            }

            if (_AlwaysSyncCucmGuids.Exists(a => a.CucmGuid == cucmGuid))
            {
                return true;
            }
            
            return false;
            
        }

        internal List<string> GetDeletedRecordsCucmGuidList()
        {
            // Returns null when no changes-only sync is running, which callers must handle apart
            // from an empty list.
            if (_Changes == null) return null;
            return _Changes.DeletedUuids;
        }

        private List<CiscoAlwaysSync> _AlwaysSyncCucmGuids { get; set; }
        private void LoadAlwaysSyncGuids()
        {
            _AlwaysSyncCucmGuids = CairsSqlServerDB.Record<CiscoAlwaysSync>.Fetch("WHERE SwitchGuid = @0", _MySwitch.Guid);
        }
        
        /// <summary>
        /// Has an effect only during a changes-only run. The flag makes UpdateQueueInfoForChanges
        /// save the rollback id, so the failed change is read again next time.
        /// </summary>
        internal void UpdateQueueInfoOnRecordFailure(ref StringBuilder currentMessage)
        {
            if (_SaveQueueInformationAfterSync == true && _Changes != null)
            {
                _AtLeastOneRecordFailedToSync = true;
                currentMessage.AppendLine("\nNOTE - This record will remain in the list of changes to sync for the next Cisco sync.\n");

            }
        }

        /// <summary>
        /// Deletes any row with the DTO's GUID before saving the DTO, which leaves one queue row
        /// per GUID. Each database call goes through RecoveryManager.Execute with the switch's log
        /// helper.
        /// </summary>
        internal void UpdateQueueInfoForChanges()
        {
            if (_SaveQueueInformationAfterSync == true)
            {   
                if (_AtLeastOneRecordFailedToSync == true)
                {
                    _QueueInfoToBeSavedAfterSyncDto.Next_Start_Change_Id = _NextStartIdOnErrorRollback;    
                }

                var ciscoChangesQueueInfo = RecoveryManager.Execute(() => CairsSqlServerDB.Record<CiscoDataChange>.FirstOrDefault("WHERE GUID = @0", _QueueInfoToBeSavedAfterSyncDto.GUID), _MySwitch.ServiceLogHelper);
                if (ciscoChangesQueueInfo != null)
                {
                    RecoveryManager.Execute(() => ciscoChangesQueueInfo.Delete(), _MySwitch.ServiceLogHelper);
                }
                RecoveryManager.Execute(() => _QueueInfoToBeSavedAfterSyncDto.Save(), _MySwitch.ServiceLogHelper);                                                
            }

        }

        /// <summary>
        /// Runs when a discrepancy was found, so the stored row takes the switch's current queue
        /// values and a later run can proceed by changes.
        /// </summary>
        internal void UpdateStoredQueueInfoWhenOutOfSyncWithSwitchQueueInfo()
        {
            if (_CairsTooFarOutOfSync == true || _QueueInfoDoesntMatch == true || _MissingQueueData == true)
            {  
                UpdateQueueInfoForChanges();
            }
        }

        public bool ContainsRemovedRecords
        {
            get
            {
                // When _Changes is null the null-conditional gives null, and comparing null with 0
                // yields false.
                return _Changes?.DeletedUuids.Count() > 0;
            }
        }
    }
}
