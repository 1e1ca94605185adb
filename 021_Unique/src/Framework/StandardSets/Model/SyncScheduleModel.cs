using System;
using System.Collections.Generic;
using Unique.DTO.Model;
using SyncRequest = Unique.DTO.Table.SwitchSyncRequest;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// The switch sync requests still pending for one standard set: at most one request that sends
    /// the set's changes to the switch and one that deletes the set from the switch. The server
    /// fills it from the open SwitchSyncRequest rows (no sync history yet) and hands it to the
    /// client under "SwitchSyncRequest"; the client changes it through the sync dialogs and sends
    /// it back with the set when HasChanges is set.
    /// </summary>
    [Serializable]
    public partial class SyncScheduleModel
    {
        private DTOStateWrapper<SyncRequest.DTOBasic> m_changeDTO;
        private DTOStateWrapper<SyncRequest.DTOBasic> m_deleteDTO;

        /// <summary>
        /// The request that sends the set's pending changes to the switch; null when none is open.
        /// </summary>
        public DTOStateWrapper<SyncRequest.DTOBasic> ChangeDTO
        {
            get { return m_changeDTO; }
            set { m_changeDTO = value; HasChanges = true; }
        }

        /// <summary>
        /// The request that removes the set from the switch; null when none is open.
        /// </summary>
        public DTOStateWrapper<SyncRequest.DTOBasic> DeleteDTO
        {
            get { return m_deleteDTO; }
            set { m_deleteDTO = value; HasChanges = true; }
        }

        public bool IsScheduled { get; set; }

        /// <summary>
        /// True once a request was set or cleared here after the load.
        /// </summary>
        public bool HasChanges { get; set; }

        public string ScheduleText { get; private set; }

        /// <summary>
        /// Sorts the loaded open requests: one flagged DeleteRecordDuringSync is the delete request,
        /// any other the change request (the latest requested one wins). Loading is not a change.
        /// </summary>
        public void SetDTOsFromList(List<SyncRequest.DTOBasic> requests)
        {
            m_changeDTO = null;
            m_deleteDTO = null;
            if (requests != null)
            {
                foreach (SyncRequest.DTOBasic request in requests)
                {
                    if (request == null) continue;
                    if (request.DeleteRecordDuringSync)
                    {
                        if (m_deleteDTO == null || m_deleteDTO.DTO.RequestDateandTime < request.RequestDateandTime)
                            m_deleteDTO = new DTOStateWrapper<SyncRequest.DTOBasic>(request, false, false, true);
                    }
                    else
                    {
                        if (m_changeDTO == null || m_changeDTO.DTO.RequestDateandTime < request.RequestDateandTime)
                            m_changeDTO = new DTOStateWrapper<SyncRequest.DTOBasic>(request, false, false, true);
                    }
                }
            }
            HasChanges = false;
        }

        /// <summary>
        /// Scheduled while either request is open.
        /// </summary>
        public void SetIsScheduled()
        {
            IsScheduled = (m_changeDTO != null || m_deleteDTO != null);
            UpdateText();
        }

        /// <summary>
        /// The status line: "Delete Scheduled" or "Sync Scheduled", with the scheduled time when the
        /// request has one ("Sync Scheduled: 1/2/2027 8:00 PM"); both joined by " | "; empty when
        /// nothing is scheduled.
        /// </summary>
        public void UpdateText()
        {
            if (!IsScheduled)
            {
                ScheduleText = string.Empty;
                return;
            }

            string text = string.Empty;
            if (m_deleteDTO != null) text = DescribeRequest("Delete Scheduled", m_deleteDTO.DTO);
            if (m_changeDTO != null)
            {
                string changeText = DescribeRequest("Sync Scheduled", m_changeDTO.DTO);
                text = string.IsNullOrEmpty(text) ? changeText : text + " | " + changeText;
            }
            if (string.IsNullOrEmpty(text)) text = "Scheduled";
            ScheduleText = text;
        }

        private static string DescribeRequest(string caption, SyncRequest.DTOBasic request)
        {
            if (request?.ScheduleDateandTime == null) return caption;
            return caption + ": " + request.ScheduleDateandTime.Value.ToString("g");
        }

        /// <summary>
        /// After the user cancelled the scheduled sync: the change request stays only while the set
        /// still has changes to send.
        /// </summary>
        public void SetSyncCancel(bool p_hasChanges)
        {
            if (!p_hasChanges) ChangeDTO = null;
            SetIsScheduled();
        }
    }
}
