/*
 * Load reads the set GUID from "GUID" and looks up the newest SwitchSyncHistory reached through a
 * SwitchSyncRequest whose SyncRecordGUID is that set. It copies that history's status message only
 * when the status is Failed or Completed_with_Errors.
 */
using System;
using Unique.Lib.Model.Display;
using Unique.Utilities;
using HistoryDef = Unique.DTO.Table.SwitchSyncHistory.SchemaDef;
using HistoryStatus = Unique.DTO.Table.SwitchSyncHistory.SyncStatus;
using HistoryDTO = Unique.DTO.Table.SwitchSyncHistory.DTOBasic;
using RequestDef = Unique.DTO.Table.SwitchSyncRequest.SchemaDef;

namespace Unique.Framework.StandardDirectory.Data
{
    /// <summary>
    /// StandardSetDevice.SELECT.LoadSyncFailures: the message of the set's last switch sync when
    /// that sync failed or completed with errors, under "ReturnMessage" (empty when it did not).
    /// </summary>
    public static class QuerySetSyncFailureMessage
    {
        public static void Load(ModelState modelState)
        {
            Guid setGUID = GuidHelper.ObjectToGuid(modelState.HashTable["GUID"]);
            string message = string.Empty;
            // An empty GUID skips the query and answers an empty message.
            if (setGUID != Guid.Empty)
            {
                // Only the newest history by start date counts, so an older failure followed by a
                // successful sync gives no message.
                string sql = "SELECT TOP (1) h.*" +
                             " FROM " + RequestDef.TableOrViewName + " r INNER JOIN " + HistoryDef.TableOrViewName +
                             " h ON h." + HistoryDef.FdGUID + " = r." + RequestDef.FdSwitchSyncHistoryGUID +
                             " WHERE r." + RequestDef.FdSyncRecordGUID + " = @0" +
                             " ORDER BY h." + HistoryDef.FdStartDate + " DESC";
                using (var db = new CairsSqlServerDB())
                {
                    HistoryDTO last = db.FirstOrDefault<HistoryDTO>(sql, setGUID);
                    if (last != null && (last.StatusValue == (byte)HistoryStatus.Failed || last.StatusValue == (byte)HistoryStatus.Completed_with_Errors))
                    {
                        // A failed sync with no stored message answers an empty string.
                        message = last.StatusMessage ?? string.Empty;
                    }
                }
            }
            // The key is always written, even when no history was found.
            modelState.HashTable["ReturnMessage"] = message;
        }
    }
}
