// Stand-in for the part of the dynamic billing engine that 018's BillingRun reaches in a line (the
// funding report export and the billing report templates are 021 Report.BuildExcelReport and
// Report.StandardActions, the run warnings 021 Warnings.BillingWarnings): the rollback of a billing
// period (Rollback.RollbackBillPeriodManager). No part holds the engine; this class does no work.
using System;
using Unique.Framework.CESService;
using Unique.Utilities;

namespace Unique.Framework.Billing.Dynamic.Rollback
{
    /// <summary>
    /// Stand-in: rolling back a billing period is not part of this build.
    /// </summary>
    public class RollbackBillPeriodManager : IDisposable
    {
        private bool m_disposed;

        public RollbackBillPeriodManager(ServiceLogHelper p_logHelper)
        {
        }

        /// <summary>
        /// Throws: the dynamic billing engine is not part of this build (its caller has no model state to report in).
        /// </summary>
        public void DoRollback(Guid billingPeriodRunGuid)
        {
            throw new UniqueException("The dynamic billing rollback is not part of this build.");
        }

        /// <summary>
        /// Holds nothing to release; marks the manager disposed.
        /// </summary>
        public void Dispose()
        {
            m_disposed = true;
        }
    }
}
