using System;
using System.Collections.Generic;
using System.Data.Common;
using Unique.DTO.Model;
using Unique.Framework.Security.Model;
using Unique.Lib.NPoco;
using Unique.Utilities;
using SyncRequest = Unique.DTO.Table.SwitchSyncRequest;

namespace Unique.Framework.Logging.Data
{
    public partial class PendingChangesUpdater
    {
        /// <summary>
        /// "SwitchSyncRequest.DELETE.SetSchedule": the request in the model state becomes the
        /// record's scheduled delete (DeleteRecordDuringSync, the schedule time the user set): the
        /// record's other pending requests are cancelled, and with saveRequest the request is saved
        /// (a new one gets its GUID, request time and requesting user). The saved request stays in
        /// the model state for the caller.
        /// </summary>
        public static void SyncScheduleDelete(ModelState modelState, UserPrivileges user, DbConnection connection, DbTransaction transaction, bool saveRequest)
        {
            DTOStateWrapper<SyncRequest.DTOBasic> request = RequireRequest(modelState);
            CancelPendingRequests(request.DTO, request.DTO.GUID);
            request.DTO.DeleteRecordDuringSync = true;
            if (!saveRequest) return;
            if (request.DTO.GUID == Guid.Empty)
            {
                request.StartNew(true);
                request.DTO.RequestDateandTime = DateTime.Now;
                request.DTO.RequestedByUserGUID = user.UserGUID;
            }
            if (request.HasAnyChanges) request.SaveAndAccept();
            SetRequestInModelState(modelState, request);
        }

        /// <summary>
        /// "SwitchSyncRequest.INSERT.SyncCancelSpecificRecord" and "DELETE.CancelSchedule": the
        /// pending requests (a scheduled sync or delete) of the record the request in the model state
        /// names are cancelled, i.e. removed; requests already executed stay as the sync's history.
        /// </summary>
        public static void SyncCancelSpecificRecord(ModelState modelState, UserPrivileges user)
        {
            CancelPendingRequests(RequireRequest(modelState).DTO, Guid.Empty);
        }

        private static DTOStateWrapper<SyncRequest.DTOBasic> RequireRequest(ModelState modelState)
        {
            DTOStateWrapper<SyncRequest.DTOBasic> request = GetRequestFromModelState(modelState);
            if (request == null || request.DTO == null)
                throw new UniqueException("The model state holds no switch sync request (\"" + RequestKey + "\").");
            return request;
        }

        /// <summary>Removes the record's pending requests on its switch, except keepGuid.</summary>
        private static void CancelPendingRequests(SyncRequest.DTOBasic request, Guid keepGuid)
        {
            if (!request.SyncRecordGUID.HasValue) return;
            DatabaseCalls.ExecuteQuery(Sql.Builder.Append(
                "DELETE FROM " + SyncRequest.SchemaDef.TableOrViewName +
                " WHERE " + SyncRequest.SchemaDef.FdSyncRecordGUID + " = @0 AND " + SyncRequest.SchemaDef.FdSwitchGUID + " = @1" +
                " AND " + SyncRequest.SchemaDef.FdSyncRequestStatus + " = @2 AND " + SyncRequest.SchemaDef.FdGUID + " <> @3",
                request.SyncRecordGUID.Value, request.SwitchGUID, (byte)SyncRequest.SyncRequestStatus.Pending, keepGuid));
        }
    }
}
