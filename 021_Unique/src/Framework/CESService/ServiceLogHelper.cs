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
    /// ("ServiceManagerProcessesName"); a message goes to its status row (Additional_Process_Information)
    /// when the service's configured notification level reaches the message's minimum level. With no
    /// such service or status row, messages are dropped.
    /// </summary>
    public class ServiceLogHelper
    {
        private readonly DTOServiceConfig m_config;

        public ServiceLogHelper(Utilities.ModelState p_modelState)
        {
            string serviceName = p_modelState?.HashTable["ServiceManagerProcessesName"]?.ToString();
            if (!string.IsNullOrEmpty(serviceName))
            {
                m_config = CommonQuery<DTOServiceConfig>.List(serviceName, DTO.Table.ServiceManagerConfiguration.SchemaDef.FdServiceActionName).FirstOrDefault();
            }
        }

        public void UpdateMessage(string additionalInformation, NotificationLevel minimumLevel = NotificationLevel.Standard)
        {
            if (m_config == null || (NotificationLevel)m_config.NotificationLevel < minimumLevel)
                return;
            var status = CommonQuery<DTOServiceStatus>.List(m_config.GUID, "ServiceManagerGUID").FirstOrDefault();
            if (status == null)
                return;
            status.AdditionalProcessInformation = additionalInformation;
            status.StatusLastUpdatedDate = DateTime.Now;
            CommonTableQuery<DTOServiceStatus>.Update(status);
        }
    }
}
