using System;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.ServiceManagerLogging;
using DTOServiceConfig = Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic;
using DTOServiceStatus = Unique.DTO.Table.ServiceManagerStatus.DTOBasic;

namespace Unique.Framework.CESService
{
    /// <summary>
    /// Progress log of a CES service process. The service is the one named in the model state
    /// ("ServiceManagerProcessesName") or by its process name (Service_Action_Name); a message goes to
    /// its status row (Additional_Process_Information) when the service's configured notification
    /// level reaches the message's minimum level. With no such service or status row, messages are
    /// dropped.
    /// </summary>
    public class ServiceLogHelper : IDisposable
    {
        private readonly DTOServiceConfig m_config;

        /// <summary>
        /// The status set by UpdateProcessStatus that UpdateServiceLogDetail has not written yet.
        /// </summary>
        private StatusOption? m_pendingStatus;

        public ServiceLogHelper(Utilities.ModelState p_modelState)
            : this(p_modelState?.HashTable["ServiceManagerProcessesName"]?.ToString())
        {
        }

        /// <summary>
        /// A log of no configured service (018 BillingRun's rollbacks, which run outside the service).
        /// </summary>
        public ServiceLogHelper()
            : this((string)null)
        {
        }

        /// <summary>
        /// The service named in the model state; the first log helper of a run (isFirst) clears the
        /// service's logged details of the run before.
        /// </summary>
        public ServiceLogHelper(Utilities.ModelState p_modelState, bool isFirst)
            : this(p_modelState)
        {
            if (isFirst && m_config != null)
            {
                var daoManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(null);
                var cb = daoManager.CreateCommandBuilder();
                cb.AddRawSQLText("DELETE FROM " + DTO.Table.ServiceManagerLoggingDetail.SchemaDef.TableOrViewName + " WHERE ");
                cb.AddSQLExpression(DTO.Table.ServiceManagerLoggingDetail.SchemaDef.FdServiceManagerLogGUID, "=", m_config.GUID, System.Data.DbType.Guid);
                using (var cmd = cb.BuildDbCommand(true))
                {
                    daoManager.ExecutionManager.ExecuteNonQuery(cmd);
                }
            }
        }

        /// <summary>
        /// The service whose Service_Action_Name is processName.
        /// </summary>
        public ServiceLogHelper(string processName)
        {
            if (!string.IsNullOrEmpty(processName))
            {
                m_config = CommonQuery<DTOServiceConfig>.List(processName, DTO.Table.ServiceManagerConfiguration.SchemaDef.FdServiceActionName).FirstOrDefault();
            }
        }

        /// <summary>
        /// Shortest time between two messages written by UpdateMessageIfTime.
        /// </summary>
        private static readonly TimeSpan MessageInterval = TimeSpan.FromSeconds(30);

        /// <summary>
        /// When the interval of UpdateMessageIfTime started (the last timed message, or the last
        /// message written with updateCurrent).
        /// </summary>
        private DateTime m_lastMessageTime = DateTime.MinValue;

        public void UpdateMessage(string additionalInformation, NotificationLevel minimumLevel = NotificationLevel.Standard)
        {
            UpdateMessage(additionalInformation, minimumLevel, false);
        }

        /// <param name="updateCurrent">True: this message becomes the current one, so UpdateMessageIfTime
        /// waits a full interval before it replaces it.</param>
        public void UpdateMessage(string additionalInformation, NotificationLevel minimumLevel, bool updateCurrent)
        {
            if (updateCurrent)
                m_lastMessageTime = DateTime.Now;
            if (m_config == null || (NotificationLevel)m_config.NotificationLevel < minimumLevel)
                return;
            var status = LoadStatus();
            if (status == null)
                return;
            status.AdditionalProcessInformation = additionalInformation;
            status.StatusLastUpdatedDate = DateTime.Now;
            CommonTableQuery<DTOServiceStatus>.Update(status);
        }

        /// <summary>
        /// Progress message of a loop: written only when MessageInterval has passed since the last
        /// one, so a loop does not write the status row on every record.
        /// </summary>
        public void UpdateMessageIfTime(string additionalInformation, NotificationLevel minimumLevel = NotificationLevel.Standard)
        {
            if (DateTime.Now - m_lastMessageTime < MessageInterval)
                return;
            UpdateMessage(additionalInformation, minimumLevel, true);
        }

        /// <summary>
        /// Sets the process status (Last_Reported_Status) that the next UpdateServiceLogDetail, or
        /// the disposal of this helper, writes to the service's status row.
        /// </summary>
        public void UpdateProcessStatus(StatusOption newStatus)
        {
            m_pendingStatus = newStatus;
        }

        /// <summary>
        /// Writes the status row's detail: the status set by UpdateProcessStatus, if any, and the
        /// time of the update (Status_Last_Updated_Date). Database errors reach the caller.
        /// </summary>
        public void UpdateServiceLogDetail()
        {
            var status = LoadStatus();
            if (status == null)
                return;
            if (m_pendingStatus.HasValue)
                status.LastReportedStatus = (byte)m_pendingStatus.Value;
            status.StatusLastUpdatedDate = DateTime.Now;
            CommonTableQuery<DTOServiceStatus>.Update(status);
            m_pendingStatus = null;
        }

        /// <summary>
        /// Writes a status that was set but not yet written.
        /// </summary>
        public void Dispose()
        {
            if (m_pendingStatus.HasValue)
                UpdateServiceLogDetail();
        }

        private DTOServiceStatus LoadStatus()
        {
            if (m_config == null)
                return null;
            return CommonQuery<DTOServiceStatus>.List(m_config.GUID, DTO.Table.ServiceManagerStatus.SchemaDef.FdServiceManagerGUID).FirstOrDefault();
        }
    }
}
