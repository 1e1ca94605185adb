using System;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Model;
using Unique.DTO.Table.CallRecord;
using Unique.Framework.CESService;
using Unique.Framework.Security.Model;
using Unique.Utilities;
using NotificationLevel = Unique.DTO.Table.ServiceManagerLogging.NotificationLevel;
using RepriceRequestDTOBasic = Unique.DTO.Table.UCERepriceCallsRequest.DTOBasic;

namespace Unique.Framework.CallRecord.UCEPricing
{
    /// <summary>
    /// A call pricing pass of the reprice service: each waiting reprice request (Status 0, oldest
    /// first) is marked running (2), each call not yet billed is handed to the pricing, the
    /// request's updated and skipped counts are kept, and it ends done (1), or failed (3) with the
    /// error as its message, the status codes of the legacy pricing pass (RepriceCallsRequest).
    /// </summary>
    public abstract class CallPricingBase
    {
        protected CallPricingBase(ServiceLogHelper p_logHelper, ModelState p_modelState, UserPrivileges p_privs)
        {
            LogHelper = p_logHelper;
            ModelState = p_modelState;
            Privileges = p_privs;
        }

        protected ServiceLogHelper LogHelper { get; }
        protected ModelState ModelState { get; }
        protected UserPrivileges Privileges { get; }

        protected void RunProcess()
        {
            var waiting = new Unique.Utilities.Search.Group();
            waiting.AddItemToSearch(new Unique.Utilities.Search.Item("Status", "=", (byte)0, System.Data.DbType.Byte));
            var requests = CommonQuery<RepriceRequestDTOBasic>.List(waiting).OrderBy(r => r.DateTime).ToList();
            foreach (var requestDTO in requests)
            {
                var request = DTOWrapperFactory.Create(requestDTO);
                requestDTO.Status = 2;
                request.SaveAndAccept();
                try
                {
                    foreach (DTOBasic callDTO in CommonQuery<DTOBasic>.List(Unique.Utilities.Search.Group.NewNullOrValueEqualGroup("IsBilled", false, System.Data.DbType.Boolean)))
                    {
                        Meta.Process.DbPause.CheckPauseOrShutdown();
                        UpdatePricingIfNeeded_DoUpdate(requestDTO, callDTO);
                    }
                    requestDTO.Status = 1;
                    requestDTO.Message = $"{requestDTO.RecordsUpdated.GetValueOrDefault()} repriced, {requestDTO.RecordsSkipped.GetValueOrDefault()} skipped.";
                }
                catch (Exception ex)
                {
                    requestDTO.Status = 3;
                    requestDTO.Message = ex.Message;
                }
                request.SaveAndAccept();
                LogHelper?.UpdateMessage("Reprice request of " + requestDTO.DateTime + ": " + requestDTO.Message, NotificationLevel.Standard, true);
            }
        }

        protected abstract void UpdatePricingIfNeeded_DoUpdate(RepriceRequestDTOBasic requestDTO, DTOBasic callDTO);
    }

    /// <summary>Saves a repriced call record when the pricing changed it.</summary>
    public abstract class PricingManagerBase
    {
        /// <summary>True when the call changed and was saved; false when it was left as it was.</summary>
        protected bool UpdateCallRecord(DTOStateWrapper<DTOBasic> callWrapper)
        {
            if (!callWrapper.HasDTOChange)
                return false;
            callWrapper.SaveAndAccept();
            return true;
        }
    }
}
