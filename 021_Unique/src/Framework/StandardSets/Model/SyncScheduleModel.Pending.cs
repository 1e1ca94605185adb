using System;
using Unique.DTO.Model;
using Unique.Framework.Logging.Model;
using SyncRequest = Unique.DTO.Table.SwitchSyncRequest;

namespace Unique.Framework.StandardDirectory.Model
{
    public partial class SyncScheduleModel
    {
        /// <summary>
        /// After the pending changes were sent with a sync request: the request stays scheduled when
        /// it runs later and changes are still waiting for it; a request run at once leaves nothing
        /// scheduled.
        /// </summary>
        public void UpdateAfterSave(PendingChangesModel changeData, DTOStateWrapper<SyncRequest.DTOBasic> request)
        {
            bool runsLater = request?.DTO?.ScheduleDateandTime != null && request.DTO.ScheduleDateandTime.Value > DateTime.Now;
            bool changesWaiting = changeData != null && changeData.HasRecordsPendingApproval();
            ChangeDTO = (runsLater && changesWaiting) ? request : null;
            SetIsScheduled();
        }
    }
}
