/*
 * Scheduled repricing job: the base class's RunProcess drives the work, and each call is priced
 * through a CairsPricingManager. The reprice request counts how many calls were updated or
 * skipped.
 */
using System.Collections.Generic;
using Unique.CoreBase;
using Unique.DTO.Model;
using Unique.DTO.Table.CallRecord;
using Unique.Framework.CESService;
using Unique.Framework.Security.Model;
using Unique.Utilities;
using RepriceRequestDTOBasic = Unique.DTO.Table.UCERepriceCallsRequest.DTOBasic;

namespace Unique.Framework.CallRecord.UCEPricing
{
    public class CallRecordPricingFromPricingGroup : CallPricingBase
    {
        protected CairsPricingManager m_data;

        /// <summary>
        /// Private, so instances are made only through the static RunProcess; each instance gets
        /// its own pricing manager and cached pricing data.
        /// </summary>
        private CallRecordPricingFromPricingGroup(ServiceLogHelper p_logHelper, ModelState p_modelState, UserPrivileges p_privs) : base(p_logHelper, p_modelState, p_privs)
        {
            m_data = new CairsPricingManager();
        }

        #region static "sheduled services" goes here
        public static void RunProcess(ServiceLogHelper p_logHelper, ModelState p_modelState, UserPrivileges p_privs)
        {
            var osp = new CallRecordPricingFromPricingGroup(p_logHelper, p_modelState, p_privs);
            osp.RunProcess();
        }

        protected override void UpdatePricingIfNeeded_DoUpdate(RepriceRequestDTOBasic requestDTO, DTOBasic callDTO)
        {
            if (m_data.UpdatePricing(callDTO))
            {
                // GetValueOrDefault treats a null count as 0, so the first update sets it to 1; a
                // false result from UpdatePricing counts as skipped.
                requestDTO.RecordsUpdated = requestDTO.RecordsUpdated.GetValueOrDefault() + 1;
            }
            else
            {
                requestDTO.RecordsSkipped = requestDTO.RecordsSkipped.GetValueOrDefault() + 1;
            }
        }
        #endregion
    }
}
